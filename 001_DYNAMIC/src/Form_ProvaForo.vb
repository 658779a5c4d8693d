''' <summary>
''' General data of a borehole test (Tipo 200) ProvaX(Provacorrente): code, instrument, WGS84 point,
''' depth, hole diameter, date, note, colour, ag, water levels and the start depth of each SPT
''' (one step ProvaForo(k) and one layer strati(k) each, as FRM_ImmissioneForo1 reads them).
''' Laid out on Form_ProvaContinuo, without its penetrometer-only parts (certificate, variable Nspt
''' coefficient, depth snapped to the instrument step). OK stores the data and closes with
''' DialogResult.OK only when they pass.
''' </summary>
Friend Class Form_ProvaForo

    Private JAnalysis As Short
    Private nuovaProva As Boolean

    Public Sub New(Optional ByVal nuovaProva As Boolean = False)
        InitializeComponent()
        Me.nuovaProva = nuovaProva
    End Sub

    Private Sub Form_ProvaForo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Translate_TranslateForm(Me)
        JAnalysis = Provacorrente
        Text = Lr(775) & " : " & ProvaX(JAnalysis).SiglaProva
        SSPanel7_panel.Text = Text
        CbSisma.Items.AddRange({"0.132 g", "0.10 g", "0.15 g", "0.176 g"})
        ComboFalda.Items.AddRange({Lr(780), Lr(781)})
        For i As Integer = 1 To UBound(Strumenti)
            Cmbstrumenti.Items.Add(New Form_ProvaContinuo.ItemData(Strumenti(i).Id, Strumenti(i).Tipo))
            If ProvaX(JAnalysis).StrumentoID = Strumenti(i).Id Then Cmbstrumenti.SelectedIndex = i - 1
        Next
        Cmbstrumenti.DisplayMember = "Name"

        Flex_HeaderGriglia(FG3, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 50)
        FG3(0, 0) = Lr(755) & " /" & Lr(782) & " (m) "
        FG3(0, 1) = Lr(755) & " /" & Lr(783) & " (m) "
        Flex_HeaderGriglia(FGSpt, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 50)
        FGSpt(0, 0) = Lr(755) & " SPT (m) "
        With ProvaX(JAnalysis)
            If .Qfalda IsNot Nothing Then
                If UBound(.Qfalda) >= FG3.Rows.Count Then FG3.Rows.Count = UBound(.Qfalda) + 1
                For i As Integer = 1 To UBound(.Qfalda)
                    FG3(i, 0) = Format(.Qfalda(i).Qi, "0.00")
                    FG3(i, 1) = Format(.Qfalda(i).Qs, "0.00")
                Next
            End If
            If .ProvaForo IsNot Nothing Then
                If UBound(.ProvaForo) >= FGSpt.Rows.Count Then FGSpt.Rows.Count = UBound(.ProvaForo) + 1
                For i As Integer = 1 To UBound(.ProvaForo)
                    FGSpt(i, 0) = Format(.ProvaForo(i).Qi, "0.00")
                Next
            End If
            If .ColoreProva = 0 Then .ColoreProva = 65280
            _cColor_0.BackColor = System.Drawing.ColorTranslator.FromOle(.ColoreProva)
            TbData.Text = If(.Data, "").ToString
            Dim Lat As Double = .Vert(0).x, Lon As Double = .Vert(0).Y, Quota As Double = .Vert(0).z
            ' As in Form_ProvaContinuo: with no WGS84 point stored, it comes from the plan point
            ' through the georeferenced origin, or is the origin itself.
            If Lat = 0 AndAlso Lon = 0 AndAlso (DatiG.GetLatitude() <> 0 OrElse DatiG.GetLongitude() <> 0) Then
                If .Vert(1).x <> 0 OrElse .Vert(1).Y <> 0 Then
                    Dim coord As Double() = CadCoordToWGS84(.Vert(1).x, .Vert(1).Y, .Vert(1).z)
                    Lat = coord(0) : Lon = coord(1) : Quota = coord(2)
                Else
                    Lat = DatiG.GetLatitude() : Lon = DatiG.GetLongitude()
                End If
            End If
            lab_lat.Text = Lat
            lab_long.Text = Lon
            lab_quota.Text = Quota
            _Text1_0.Text = .SiglaProva
            _Text1_4.Text = .Prof
            _Text1_5.Text = .DimensioneForo
            Txt_Note.Text = .Note
            CbSisma.Text = .ag
            ComboFalda.SelectedIndex = If(.PreseFalda, 0, 1)
        End With
    End Sub

    ''' <summary>Checks and stores the fields; False (after a message) leaves the test unchanged.</summary>
    Public Function SalvaDati() As Boolean
        If Len(Trim(_Text1_0.Text)) = 0 Then GMsgBox(Lr(854), MsgBoxStyle.Information, My.Application.Info.Title) : Return False
        For Each t As TextBox In {lab_lat, lab_long, lab_quota}
            If Not IsNumeric(t.Text) Then GMsgBox(Lr(787), MsgBoxStyle.Information, My.Application.Info.Title) : Return False
        Next
        If Cmbstrumenti.SelectedIndex = -1 Then GMsgBox(Lr(855), MsgBoxStyle.Information) : Return False
        Dim sigla As String = Trim(_Text1_0.Text)
        For j As Integer = 1 To UBound(ProvaX)
            If j <> JAnalysis AndAlso ProvaX(j).SiglaProva = sigla Then GMsgBox(Lr(856), MsgBoxStyle.Information) : Return False
        Next
        ' Water levels: rows up to the first one without a number; each top above its bottom and
        ' none below the test depth.
        Dim prof As Single = CSng(Math.Abs(ValR(_Text1_4.Text)))
        Dim livelli As New List(Of QuoteFd) From {New QuoteFd}
        For r As Integer = 1 To FG3.Rows.Count - 1
            If Not IsNumeric(FG3(r, 0)) Then Exit For
            Dim q As New QuoteFd With {.Qi = Math.Abs(ValR(FG3(r, 0))), .Qs = Math.Abs(ValR(FG3(r, 1)))}
            If r = 1 AndAlso q.Qi <= 0 Then q.Qi = 0.1
            If q.Qi >= q.Qs Then GMsgBox(Lr(822) & r, MsgBoxStyle.Information) : Return False
            If q.Qs > prof Then GMsgBox(Lr(560), MsgBoxStyle.ApplicationModal) : Return False
            livelli.Add(q)
        Next
        ' SPT start depths: rows up to the first empty one; each a number, deeper than the one
        ' before and not below the test depth.
        Dim passi As New List(Of Single)
        For r As Integer = 1 To FGSpt.Rows.Count - 1
            If Len(Trim(FGSpt(r, 0) & "")) = 0 Then Exit For
            If Not IsNumeric(FGSpt(r, 0)) Then GMsgBox(Lr(787), MsgBoxStyle.Information) : Return False
            Dim q As Single = CSng(Math.Abs(ValR(FGSpt(r, 0))))
            If passi.Count > 0 AndAlso q <= passi.Last Then GMsgBox(Lr(822) & r, MsgBoxStyle.Information) : Return False
            If q > prof Then GMsgBox(Lr(560), MsgBoxStyle.ApplicationModal) : Return False
            passi.Add(q)
        Next
        If prof > 60 AndAlso GMsgBox(Lr(823), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False

        With ProvaX(JAnalysis)
            .StrumentoID = CType(Cmbstrumenti.SelectedItem, Form_ProvaContinuo.ItemData)._ID
            .SiglaProva = sigla
            .Vert(0).x = ValR(lab_lat.Text)
            .Vert(0).Y = ValR(lab_long.Text)
            .Vert(0).z = ValR(lab_quota.Text)
            If (.Vert(0).x <> 0 OrElse .Vert(0).Y <> 0) AndAlso (DatiG.GetLatitude() <> 0 OrElse DatiG.GetLongitude() <> 0) Then
                Dim c As Double() = WGS84ToCadCoord(.Vert(0).x, .Vert(0).Y, .Vert(0).z)
                If Math.Abs(c(0)) <= 100000 AndAlso Math.Abs(c(1)) <= 100000 Then
                    .Vert(1).x = c(0) : .Vert(1).Y = c(1) : .Vert(1).z = c(2)
                End If
            End If
            .Prof = prof
            .DimensioneForo = ValR(_Text1_5.Text)
            .Data = TbData.Text
            .Note = Trim(Txt_Note.Text)
            .ColoreProva = System.Drawing.ColorTranslator.ToOle(_cColor_0.BackColor)
            .ag = ValR(CbSisma.Text)
            .Qfalda = livelli.ToArray()
            .PreseFalda = ComboFalda.SelectedIndex = 0 AndAlso livelli.Count > 1
            ' A step whose depth stays keeps its readings. One layer per step, down to the next step
            ' (the last to the test depth): FRM_ImmissioneForo1 shows its depth in a fixed column.
            Dim vecchi As ProvaInforo() = If(.ProvaForo, New ProvaInforo() {})
            ReDim .ProvaForo(passi.Count)
            ReDim Preserve .strati(passi.Count)
            For k As Integer = 1 To passi.Count
                Dim q As Single = passi(k - 1)
                .ProvaForo(k).Qi = q
                .ProvaForo(k).Lettura = vecchi.Skip(1).FirstOrDefault(Function(v) v.Qi = q).Lettura
                .strati(k).z = If(k < passi.Count, passi(k), prof)
            Next
        End With
        If UBound(ProvaXPasso) < JAnalysis Then ReDim Preserve ProvaXPasso(JAnalysis)
        ProvaXPasso(JAnalysis) = ProvaX(JAnalysis)
        Put_FileTemp(MDIFORM1.File1)
        Return True
    End Function

    Private Sub cmdok_Click(sender As Object, e As EventArgs) Handles cmdok.Click
        If SalvaDati() Then DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub _cColor_0_Click(sender As Object, e As EventArgs) Handles _cColor_0.Click
        Using cDialogo As New ColorDialog With {.Color = _cColor_0.BackColor}
            If cDialogo.ShowDialog(Me) = DialogResult.OK Then _cColor_0.BackColor = cDialogo.Color
        End Using
    End Sub

    Private Sub Form_ProvaForo_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HTMLHelpGeneral(Me)
    End Sub

End Class
