' Shows, for the test selected by Provacorrente, a grid of depths and counts from
' ProvaX(...).NColpi with derived values, and a line chart of two of those columns against depth.
' Load builds the headers and depth column and puts the shared safety coefficient into Text1. Each
' numeric edit of Text1 runs CalcoloResistenzaDinamica to fill grid columns 1 to 7, then
' Draw_Qamm, which reads columns 2 and 3 back out of the grid to rebuild the chart. The grid is
' therefore the store shared by calculation and drawing, so the chart reflects only what has
' already been calculated. Cmdok and Command1 write the coefficient back to DatiG_Coeff_Sicurezza
' and close the form.
Imports C1.Win.FlexGrid
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports DYNAMIC.DormetoTrial


Friend Class FRM_PRESSIONI
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Instrument step, divided by 100 wherever it becomes metres, so it is in centimetres against
    ''' depths in metres: a step of 20 puts rows 0.20 m apart.
    ''' </summary>
    Private PassoStrumento As Short
    ''' <summary>
    ''' Index into Strumenti from Find_Strumento for the current test; both resistance routines
    ''' receive it.
    ''' </summary>
    Private IndiceStrumento As Short
    ''' <summary>
    ''' Test index copied from Provacorrente at load; every ProvaX lookup in the form uses it.
    ''' </summary>
    Private JAnalysis As Short
    ''' <summary>
    ''' Number of rows Draw_Qamm reads and plots, derived from depth and step rather than from the
    ''' grid's row count.
    ''' </summary>
    Private NumeroLetture As Short
    Private ToolTip1 As New ToolTip
    ''' <summary>
    ''' Kept in a field so that charts rebuilt later by Draw_Qamm pick up the label setting.
    ''' </summary>
    Private VisualizzaValori As Boolean
    Dim clrs() As Color = New Color() {Color.Blue, Color.DarkGreen, Color.Brown, Color.BlueViolet}

    Private Sub Canvas_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub CmdAnnulla_Click()
        Me.Close()


    End Sub


    ''' <summary>
    ''' Only a numeric Text1 is stored into the shared coefficient; otherwise the message is shown
    ''' and the form stays open.
    ''' </summary>
    Private Sub Cmdok_Click()
        If IsNumeric(Text1.Text) Then
            DatiG_Coeff_Sicurezza = CSng(Text1.Text)
        Else
            GMsgBox(Lr(827, ""), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        Me.Close()

    End Sub

    Private Sub FRM_Pressioni_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim JLetture As Short
        ' Covers the form with the demo overlay whenever the registered version is not FULL.
        DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP <> ClassRegistrazione.EVersion.FULL, Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)

        TableLayoutPanel1.Dock = DockStyle.Fill
        Fg2.Dock = DockStyle.Fill
        ChartControl.Dock = DockStyle.Fill
        CheckBox1.Text = Lr(3135, "Visualizza Valori")
        CheckBox1.Checked = VisualizzaValori

        JAnalysis = Provacorrente
        Label22.Text = Lr(441, "")
        ToolTip1.SetToolTip(Label22, Lr(778, "kN/m2"))
        ToolTip1.SetToolTip(Text1, ToolTip1.GetToolTip(Label22))

        Text = Lr(775, "") & " Numero Prova  " & CStr(JAnalysis)
        ToolTip1.SetToolTip(Text1, Lr(778, ""))
        ' The instrument index must be set before PassoStrumento, and both must be set before
        ' NumeroLetture and any calculation.
        IndiceStrumento = Find_Strumento(JAnalysis)
        PassoStrumento = Strumenti(IndiceStrumento).Passo
        'con il passo dello strumento determino il numero di letture
        NumeroLetture = CShort(Int(ProvaX(JAnalysis).Prof * 100 / PassoStrumento + 0.99))
        ' NumeroLetture, computed just above, adds 0.99 before Int so a partial step rounds up:
        ' 3.05 m with a 10 cm step gives Int(30.5 + 0.99) = 31, while 3.00 m gives 30.
        With Fg2
            ' Grows the grid so that row index UBound(NColpi) exists; row 0 is the header, so
            ' UBound 10 needs 11 rows. Rows are never removed here.
            If UBound(ProvaX(JAnalysis).NColpi) >= .Rows.Count Then
                .Rows.Count = UBound(ProvaX(JAnalysis).NColpi) + 1
            End If
            Flex_HeaderGriglia(Fg2, TextAlignEnum.CenterTop, 80)

            .Item(0, 0) = Lr(755, "") & " (m)"
            .Item(0, 1) = Lr(553, "Colpi")
            .Item(0, 2) = Lr(776, "") & " (" & UnitUser.Lc
            .Item(0, 3) = Lr(777, "") & " (" & UnitUser.Lc
            ' JLetture is still 0 at this point, so these four cells land in header row 0 like the
            ' lines above.
            .Item(JLetture, 4) = "Peso Unità di Volume" & Lr(925, " (kN/m3)")
            .Item(JLetture, 5) = "Peso Unità di Volume Saturo" & Lr(925, " (kN/m3)")
            .Item(JLetture, 6) = "Coesione non Drenata" & Lr(927, " (kN/m2)")
            .Item(JLetture, 7) = "Au" & Lr(927, " (kN/m2)")
            ' Row J lies J steps down: J = 3 with a 20 cm step gives 0.60.
            ' CalcoloResistenzaDinamica later parses this text back as Pam.
            For JLetture = 1 To UBound(ProvaX(JAnalysis).NColpi)
                .Item(JLetture, 0) = Format((JLetture * PassoStrumento) / 100, SNN1N2)
            Next JLetture

            ' Keeps the coefficient in (0, 20]: zero or negative becomes 1 and anything above 20
            ' becomes 2.0, so 25 gives 2.0 and -3 gives 1.
            If DatiG_Coeff_Sicurezza <= 0 Then DatiG_Coeff_Sicurezza = 1
            If DatiG_Coeff_Sicurezza > 20 Or DatiG_Coeff_Sicurezza < 0 Then DatiG_Coeff_Sicurezza = 2.0
            ' Writing Text1 can raise TextChanged, which is where the grid gets calculated;
            ' Draw_Qamm below only reads what the grid already holds.
            Text1.Text = CStr(DatiG_Coeff_Sicurezza)
        End With

        ControlBox = False
        MinimizeBox = False
        MaximizeBox = False

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Each control gets its own menu instance from a separate call.
        Fg2.ContextMenuStrip = CreateContextMenu()
        ChartControl.ContextMenuStrip = CreateContextMenu()
        Draw_Qamm()


    End Sub

    Private Sub Copia(sender As Object, e As EventArgs)
        ' Routes the copy by active control name: the grid selection when Fg2 has focus, the chart
        ' image otherwise.
        If Me.ActiveControl.Name = "Fg2" Then
            Flex_Copia_Incolla_Seleziona(Fg2, OPERAZIONEFLEX.FLxCOPIA, False)
        Else
            ChartCopy(ChartControl)
        End If
    End Sub

    Private Sub SalvaGrafico(sender As Object, e As EventArgs)
        ChartSaveImageAs(ChartControl)
    End Sub

    Function CreateContextMenu() As ContextMenuStrip
        Dim contMenuStrip As New ContextMenuStrip

        Dim buttoncop As New ToolStripMenuItem(Lr(443, "Copia"))
        buttoncop.Tag = 443
        AddHandler buttoncop.Click, AddressOf Copia
        contMenuStrip.Items.Add(buttoncop)

        Dim buttonsva As New ToolStripMenuItem(Lr(3075, "Salva Grafico"))

        AddHandler buttonsva.Click, AddressOf SalvaGrafico
        contMenuStrip.Items.Add(buttonsva)

        Return contMenuStrip
    End Function


    ''' <summary>
    ''' Cf is the coefficient taken from Text1 and is passed on by reference to ResDinamic_Pamm.
    ''' Each reading row gets its count, two scaled resistances and four parameters.
    ''' </summary>
    Sub CalcoloResistenzaDinamica(ByRef Cf As Single)
        With Fg2
            Dim RD, Au As Single
            Dim J, Nc As Short
            Dim L, s, Szi, QIAmm, Pam As Single
            Dim NSpessore As Short = UBound(ProvaX(JAnalysis).NColpi)
            Dim ADz, gradq, gamma, gpsat, cu As Single
            For J = 1 To NSpessore Step 1
                .Item(J, 1) = ProvaX(JAnalysis).NColpi(J)
                ' Any "|" characters in the cells are stripped before parsing; Val turns a
                ' non-numeric count into 0.
                Nc = CShort(Val(Replace(CStr(.Item(J, 1)), "|", "")))
                ' CSng follows the current culture's decimal separator and throws on non-numeric
                ' depth text.
                Pam = CSng(Replace(CStr(.Item(J, 0)), "|", ""))

                ResDinamic_Pamm(IndiceStrumento, Cf, Pam, NSpessore, Nc, RD, L, s, Szi, QIAmm, False)

                Call ResDinamicPammParametri(IndiceStrumento, Pam, NSpessore, Nc, ADz, gradq, gamma, gpsat, cu, Au)

                ' Columns 2 and 3 are scaled by UnitUser.Fat_C to match headers ending in
                ' UnitUser.Lc; columns 4 to 7 are written unscaled.
                .Item(J, 2) = Format(QIAmm * UnitUser.Fat_C, SNN0N2)
                .Item(J, 3) = Format(Szi * UnitUser.Fat_C, SNN0N2)
                .Item(J, 4) = Format(gamma, SNN0N2)
                .Item(J, 5) = Format(gpsat, SNN0N2)
                .Item(J, 6) = Format(cu, SNN0N2)
                .Item(J, 7) = Format(Au, SNN0N2)
            Next J

        End With

    End Sub

    Public Sub mnuanteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Builds tab-separated text of every cell, header included. A CR precedes each row, so the
    ''' text starts with CR and each row ends with a tab. It moves the grid's current Row and Col
    ''' while reading .Text.
    ''' </summary>
    Sub Copia_Griglia()
        Dim st As String
        Dim J, k As Integer

        st = ""
        My.Computer.Clipboard.Clear()
        With Fg2
            For J = 0 To .Rows.Count - 1
                st = st & Chr(13)
                .Row = J
                For k = 0 To .Cols.Count - 1
                    .Col = k
                    st = st & .Text & Chr(9)
                Next k
            Next J

        End With
        My.Computer.Clipboard.SetText(st)
    End Sub

    Public Sub mnuexcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub

    Private Sub MSC_MouseUp(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef Y As Single)
    End Sub


    Private Sub MSC_PointSelected(ByRef Series As Short, ByRef DataPoint As Short, ByRef MouseFlags As Short, ByRef Cancel As Short)

    End Sub


    Sub Draw_Qamm()

        Dim a As Single
        Dim QAMM As Single
        Dim qammprec As Single
        Dim box As BoxD
        Dim DeltaCapX As Single = 4
        Dim work As Single
        Dim Prof As Single
        Dim DeltaQ As Single
        Dim VMAX, XDISEGNO, YDISEGNO As Single
        Dim j As Short

        ' Returns without drawing when the test index lies beyond ProvaX.
        If JAnalysis > UBound(ProvaX) Then Exit Sub

        Prof = ProvaX(JAnalysis).Prof
        ' The step in metres, used as the vertical spacing between plotted points.
        DeltaQ = PassoStrumento / 100
        With box
            'x
            .Max.X = 2 * DeltaCapX
            .Min.X = 0
            'y
            .Min.Y = 0
            .Max.Y = 2 * Prof + 3

            XDISEGNO = DeltaCapX
            YDISEGNO = .Max.Y - 1
            VMAX = 0
            ' VMAX is the largest column 3 value over the plotted rows; if all are zero or
            ' non-numeric, nothing is redrawn and the previous chart stays.
            For j = 1 To NumeroLetture
                a = ValR(Fg2.Item(j, 3))
                If a > VMAX Then
                    VMAX = a
                End If
            Next j

            If VMAX > 0 Then
                ' Row 0 of m stays zero, so each series starts at (0,0). Columns 1 and 2 hold the
                ' column 2 value and the negative depth, and columns 3 and 4 the same for column
                ' 3, so depth grows downward: j = 3 with a 20 cm step plots at y = -0.6.
                Dim m(NumeroLetture, 4) As Single
                For j = 1 To NumeroLetture
                    If j > 1 Then
                        qammprec = Fg2.Item(j - 1, 2)
                    End If
                    QAMM = Fg2.Item(j, 2)
                    'disegno qamm
                    'linea
                    a = DeltaCapX * qammprec / VMAX
                    a = DeltaCapX * QAMM / VMAX
                    work = j - 1
                    m(j, 1) = ValR(Fg2.Item(j, 2))
                    m(j, 2) = -j * DeltaQ
                    m(j, 3) = Fg2.Item(j, 3)
                    m(j, 4) = -j * DeltaQ

                Next j

                'SDI
                For j = 1 To NumeroLetture
                    If j > 1 Then
                        qammprec = Fg2.Item(j - 1, 3)
                    End If
                    QAMM = Fg2.Item(j, 3)
                    'disegno qamm
                    'linea
                    a = DeltaCapX * qammprec / VMAX
                    a = DeltaCapX * QAMM / VMAX
                    work = j - 1

                Next j


                ' Clears everything first so repeated redraws after edits do not stack series,
                ' areas, titles or legends.
                ChartControl.Series.Clear()
                ChartControl.ChartAreas.Clear()
                ChartControl.Titles.Clear()
                ChartControl.Legends.Clear()
                Dim cd = New ChartArea("Prove")

                ChartControl.ChartAreas.Add(cd)
                Call AddSeries(ChartControl, m, Lr(776, ""), 1, 2, 0, VisualizzaValori)
                Call AddSeries(ChartControl, m, Lr(777, ""), 3, 4, 1, VisualizzaValori)

                ChartControl.Titles.Add(New Title("Resistenze" & Lr(774, "")))


                cd.AxisX.Title = Lr(665, "Pressione") & "Resistenze" & UnitUser.Lc
                cd.AxisX.LabelStyle.Format = "0.00"
                cd.AxisY.Title = "Profondità (m)"

                ChartControl.Legends.Add(New Legend())
                ChartControl.Legends(0).Docking = Docking.Bottom

            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds one line series built from two columns of arrdata, taking rows 0 to its upper bound;
    ''' label visibility follows the VisualizzaValori field at the time of the call.
    ''' </summary>
    Function AddSeries(ByRef cd As Chart, ByRef arrdata(,) As Single,
                       ByRef SerieName As String, ByRef k1 As Short, ByRef k2 As Short, ByRef k As Short, ByVal viewvalue As Boolean) As Series

        ' Add series.
        Dim Serie = New Series(SerieName)
        Serie.ChartType = DataVisualization.Charting.SeriesChartType.Line
        For i = 0 To UBound(arrdata)
            Serie.Points.AddXY(arrdata(i, k1), arrdata(i, k2))
        Next
        Serie.LabelFormat = "F"
        Serie.IsValueShownAsLabel = VisualizzaValori
        cd.Series.Add(Serie)

        Return Serie
    End Function

    ''' <summary>
    ''' The preview prints a bitmap of the chart at its on-screen size, placed at the page margin's
    ''' top-left, on a single page because the handler never sets HasMorePages.
    ''' </summary>
    Public Sub AntePrima()
        Using doc As New Drawing.Printing.PrintDocument, dlg As New PrintPreviewDialog With {.Document = doc}
            AddHandler doc.PrintPage, Sub(s, e)
                                          Dim bmp As New Bitmap(ChartControl.Width, ChartControl.Height)
                                          ChartControl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                                          e.Graphics.DrawImage(bmp, e.MarginBounds.Location)
                                      End Sub
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Public Sub CopiaGrafico()
        ChartCopy(ChartControl)
    End Sub

    ''' <summary>
    ''' Non-numeric text leaves grid and chart untouched. A non-positive value is replaced by 20 for
    ''' this calculation only, which makes the test below always true.
    ''' </summary>
    Private Sub Text1_TextChanged_1(sender As Object, e As EventArgs) Handles Text1.TextChanged
        Dim Cf As Single
        If IsNumeric(Text1.Text) Then
            Cf = ValR(Text1.Text)
            If Cf <= 0 Then Cf = 20
            If Cf > 0 Then
                CalcoloResistenzaDinamica(Cf)
            End If
            Draw_Qamm()
        End If

    End Sub

    Private Sub Command1_Click(sender As Object, e As EventArgs) Handles Command1.Click

        ' Unlike Cmdok, this stores whatever ValR makes of the text without checking it first.
        DatiG_Coeff_Sicurezza = CSng(ValR(Text1.Text))
        Me.Close()
    End Sub

    Private Sub mnucopiagrid_Click_1(sender As Object, e As EventArgs)
        Flex_Copia_Incolla_Seleziona(Fg2, OPERAZIONEFLEX.FLxCOPIA, True)
    End Sub

    Private Sub FRM_PRESSIONI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the ToolTip the form created as a field.
        ToolTip1.Dispose()
    End Sub

    Private Sub Fg2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fg2.MouseMove
        ' Picks the grid tooltip from the column under the mouse for columns 4 to 7 and clears it
        ' on any other column.
        Select Case Fg2.MouseCol
            Case 4
                ToolTip1.SetToolTip(Fg2, "Unità stratigrafica")
            Case 5
                ToolTip1.SetToolTip(Fg2, "Passo strumento cm")
            Case 6
                ToolTip1.SetToolTip(Fg2, "Resistenza dinamica")
            Case 7
                ToolTip1.SetToolTip(Fg2, "Resistenza Ammissibile")
            Case Else
                ToolTip1.SetToolTip(Fg2, "")
        End Select
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Updates the series already on the chart, and keeps the field for later rebuilds.
        VisualizzaValori = CheckBox1.Checked
        For Each ser In ChartControl.Series
            ser.IsValueShownAsLabel = VisualizzaValori
        Next
    End Sub

    Private Sub ChartControl_MouseMove(sender As Object, e As MouseEventArgs) Handles ChartControl.MouseMove
        Dim mousePoint As Point = e.Location
        ' sender is typed Object, so HitTest is resolved at run time against the chart.
        Dim res As DataVisualization.Charting.HitTestResult = sender.HitTest(mousePoint.X, mousePoint.Y)
        If res.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            Dim dataPointIndex As Integer = res.PointIndex
            Dim serieX_Name As String = res.Series.Name
            Dim serieX_XValue = res.Series.Points(dataPointIndex).XValue
            Dim serieX_YValue = res.Series.Points(dataPointIndex).YValues(0)

            ' The tooltip shows the series name and the point's coordinates rounded to four
            ' decimals; moving off a point clears it.
            Dim tooltip As String = serieX_Name & Environment.NewLine & "[X]  " & Math.Round(serieX_XValue, 4).ToString & Environment.NewLine & "[Y]  " & Math.Round(serieX_YValue, 4).ToString 'rounding the y value to 4 last decimals

            ToolTip1.SetToolTip(sender, tooltip)
        Else
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub
End Class
