''' <summary>
''' Shows a read-only summary grid of soil-layer parameters for the test selected by Provacorrente,
''' with a header row and one row per layer whose columns are filled by soil type. The Load handler
''' fills the grid once, and Numstrati keeps the highest layer index it found. The copy and print
''' handlers then read the grid exactly as it stands and do not go back to the layer data. A
''' right-click on the grid opens the mnufile menu as a popup, which gives access to copy and print.
''' </summary>
Friend Class FRM_SINTESIPARAMETRI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Highest index of the current test's strati array, set on load. Layers are read from index 1
    ''' up to this value, so element 0 is never shown.
    ''' </summary>
    Private Numstrati As Short

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        InitializeComponent()
        ' The form opens as a standalone window rather than as a child of an MDI parent.
        Me.MdiParent = Nothing
    End Sub

    Private Sub FRM_SINTESIPARAMETRI_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The overlay flag is True whenever the registered version is anything other than FULL.
        DormetoTrial.DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP <> ClassRegistrazione.EVersion.FULL, Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)

        Dim Prova As Short = Provacorrente
        With Me
            .Text = Lr(405) & " 1.PHP - " & Lr(754) & ProvaX(Prova).SiglaProva
        End With

        ' If strati is an empty array, UBound returns -1, so the loop below never runs and the row
        ' count is left unchanged.
        Numstrati = UBound(ProvaX(Prova).strati)

        With FG2
            Flex_HeaderGriglia(FG2, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 50)
            .Item(0, 0) = Lr(457)
            .Item(0, 1) = Lr(728) & " (z)"
            .Item(0, 2) = "(Nspt)"
            .Item(0, 3) = Lr(543)
            .Item(0, 4) = Lr(458) & " " & UnitUser.LP
            .Item(0, 5) = Lr(458) & " " & Lr(459) & " " & UnitUser.LP
            .Item(0, 6) = Lr(437) & " (φ)"
            .Item(0, 7) = Lr(439) & " (Cu) " & UnitUser.Lc
            .Item(0, 8) = Lr(722) & " " & Lr(723) & " " & UnitUser.Lm
            .Item(0, 9) = Lr(722) & " " & Lr(724) & " " & UnitUser.Lm
            .Item(0, 10) = Lr(722) & " (Poisson)"
            .Item(0, 11) = Lr(528) & " " & UnitUser.Lm
            .Item(0, 12) = Lr(431) & " (Vs)"
            .Item(0, 13) = Lr(428) & " (gs)"

            ' Row 0 is the header, so n layers need n+1 rows; for example, 5 layers need 6 rows.
            ' The grid is only ever grown here, never shrunk.
            If Numstrati >= .Rows.Count Then .Rows.Count = Numstrati + 1

            For k As Short = 1 To Numstrati
                .Item(k, 0) = CStr(k) ' stringa con indice strato
                .Item(k, 1) = Format$(ProvaX(Prova).strati(k).z, "##0.00")
                .Item(k, 2) = Format$(ProvaX(Prova).strati(k).NsptMedio, "##0.00")
                ' Any other TipoTerr value leaves columns 3 to 13 of that row untouched, and only
                ' the index, depth and Nspt are written.
                Select Case ProvaX(Prova).strati(k).TipoTerr
                    Case EstratoTipoTerreno.COESIVO
                        .Item(k, 3) = Lr(726) 'coesivo
                        ' Each stored value is multiplied by its UnitUser factor before formatting
                        ' with "##0.00". For example, a product of 18.456 shows as "18.46" and 0.5
                        ' shows as "0.50".
                        .Item(k, 4) = Format$(UnitUser.Fat_P * ProvaX(Prova).strati(k).P_Coesivi.PUV, "##0.00")
                        .Item(k, 5) = Format$(UnitUser.Fat_P * ProvaX(Prova).strati(k).P_Coesivi.PUV_Saturo, "##0.00")
                        .Item(k, 6) = ""
                        ' A Cu of zero or less is shown as the Lr(60) text instead of a number.
                        If ProvaX(Prova).strati(k).P_Coesivi.Cu > 0 Then
                            .Item(k, 7) = Format$(UnitUser.Fat_C * ValR(ProvaX(Prova).strati(k).P_Coesivi.Cu), "##0.00")
                        Else
                            .Item(k, 7) = Lr(60)
                        End If
                        .Item(k, 8) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Coesivi.Mo, "##0.00")
                        .Item(k, 9) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Coesivi.Ey, "##0.00")
                        .Item(k, 10) = ""
                        .Item(k, 11) = ""
                        ' Unlike the other columns, column 12 gets a number rounded to two places
                        ' rather than a "##0.00" string, so trailing zeros are not padded.
                        .Item(k, 12) = Math.Round(ProvaX(Prova).strati(k).P_Coesivi.Velocita_Onde, 2)
                        .Item(k, 13) = Lr(60)
                        
                    Case EstratoTipoTerreno.INCOERENTE
                        .Item(k, 3) = Lr(727) 'incoerente
                        .Item(k, 4) = Format$(UnitUser.Fat_P * ProvaX(Prova).strati(k).P_Incoerenti.Peso_unita_di_volume, "##0.00")
                        .Item(k, 5) = Format$(UnitUser.Fat_P * ProvaX(Prova).strati(k).P_Incoerenti.Peso_unita_di_volume_Saturo, "##0.00")
                        .Item(k, 6) = ProvaX(Prova).strati(k).P_Incoerenti.Angolo_Attrito
                        .Item(k, 7) = ""
                        .Item(k, 8) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Incoerenti.Modulo_Edometrico, "##0.00")
                        .Item(k, 9) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Incoerenti.Modulo_Young, "##0.00")
                        .Item(k, 10) = Format$(ProvaX(Prova).strati(k).P_Incoerenti.Modulo_Poisson, "##0.00")
                        .Item(k, 11) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Incoerenti.Modulo_G, "##0.00")
                        .Item(k, 12) = Math.Round(ProvaX(Prova).strati(k).P_Incoerenti.Velocita_Onde, 2)
                        .Item(k, 13) = Math.Round(ProvaX(Prova).strati(k).P_Incoerenti.Densita, 2)
                        
                    Case EstratoTipoTerreno.SATURO
                        ' This type joins both type labels with LINEA_CAPO. Most values come from
                        ' P_Incoerenti, and only Cu is read from P_Coesivi.
                        .Item(k, 3) = Lr(727) & LINEA_CAPO & Lr(726) 'coerente e incoerente
                        .Item(k, 4) = Format$(UnitUser.Fat_P * ProvaX(Prova).strati(k).P_Incoerenti.Peso_unita_di_volume, "##0.00")
                        .Item(k, 5) = Format$(UnitUser.Fat_P * ProvaX(Prova).strati(k).P_Incoerenti.Peso_unita_di_volume_Saturo, "##0.00")
                        .Item(k, 6) = ProvaX(Prova).strati(k).P_Incoerenti.Angolo_Attrito
                        If Val(ProvaX(Prova).strati(k).P_Coesivi.Cu) > 0 Then
                            .Item(k, 7) = Format$(UnitUser.Fat_C * Val(ProvaX(Prova).strati(k).P_Coesivi.Cu), "##0.00")
                        Else
                            .Item(k, 7) = Lr(60)
                        End If
                        .Item(k, 8) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Incoerenti.Modulo_Edometrico, "##0.00")
                        .Item(k, 9) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Incoerenti.Modulo_Young, "##0.00")
                        .Item(k, 10) = Format$(ProvaX(Prova).strati(k).P_Incoerenti.Modulo_Poisson, "##0.00")
                        .Item(k, 11) = Format$(UnitUser.Fat_M * ProvaX(Prova).strati(k).P_Incoerenti.Modulo_G, "##0.00")
                        .Item(k, 12) = Math.Round(ProvaX(Prova).strati(k).P_Incoerenti.Velocita_Onde, 2)
                        .Item(k, 13) = Math.Round(ProvaX(Prova).strati(k).P_Incoerenti.Densita, 2)
                        
                End Select
            Next k
        End With
    End Sub

    Public Sub mnucopia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucopia.Click
        Dim j As Integer
        Dim n As Integer
        Dim Stampa As String = ""

        ' The clipboard is cleared first, so nothing from before remains if SetText later fails.
        My.Computer.Clipboard.Clear()

        With FG2
            ' The header row and every column are copied. Each cell is followed by a tab, so each
            ' line ends with a trailing tab, and rows end with Chr(13) alone. For example, a row
            ' holding "1" and "2.50" gives "1", tab, "2.50", tab, CR.
            For n = 0 To .Rows.Count - 1
                For j = 0 To .Cols.Count - 1
                    Stampa = Stampa & .Item(n, j) & vbTab
                Next
                Stampa = Stampa & Chr(13)
            Next
            My.Computer.Clipboard.SetText(Stampa)
        End With
    End Sub

    Public Sub mnustampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnustampa.Click

        With FG2
            ' Page margins in these page settings are in hundredths of an inch, so 150 is a
            ' one-and-a-half-inch left margin.
            With .PrintParameters.PrintDocument.DefaultPageSettings
                .Landscape = True
                .Margins.Left = 150
            End With
            .PrintParameters.HeaderFont = New Font("Tahoma", 14, FontStyle.Bold)
            .PrintParameters.FooterFont = New Font("Tahoma", 8, FontStyle.Italic)
            ' The page setup dialog is shown before printing, and the grid is scaled to fit the
            ' page. The two tabs separate the user name from the date, formatted dd/MM/yyyy,
            ' within that text argument.
            .PrintGrid(Lr(60645), C1.Win.FlexGrid.PrintGridFlags.FitToPage Or C1.Win.FlexGrid.PrintGridFlags.ShowPageSetupDialog, ClassRegistrazione.LicenzaGPA_WP.NameUser & vbTab & vbTab & Format$(Date.Now, "dd/MM/yyyy"), Lr(60660))
        End With
    End Sub

    Private Sub FG2_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles FG2.MouseUp

        ' arriva informazione sul tasto premuto e si controlla se il tasto premuto è quello destro
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Clearing OwnerItem lets the dropdown show as a standalone popup. e.Location is
            ' relative to FG2, which is the control passed to Show, so the menu opens where the
            ' mouse button was released.
            Me.mnufile.DropDown.OwnerItem = Nothing
            Me.mnufile.DropDown.Show(FG2, e.Location)
        End If
    End Sub

End Class
