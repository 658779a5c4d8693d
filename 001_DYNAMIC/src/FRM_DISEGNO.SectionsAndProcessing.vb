' Menu handlers for the drawing form that work on the tests held in ProvaX through two pieces of
' shared state: CollSezione, a list of test indices used from slot 1 (slot 0 is unused), and
' Provacorrente, the current test, where 0 means none. The section command walks CollSezione to
' get each test's distance along the section and its elevation. It writes those, each test's
' layers and its blow counts to a text file, then can launch an external viewer whose path is kept
' in the settings. The other handlers toggle per-test flags and redraw canvasVD, open the
' correlations form, build a full report, clear the section or export the data.
Imports C1.Win.C1FlexGrid
Imports DYNAMIC.Controllers
Imports Dormeto.DataFormat.Picker.Data
Imports Dormeto.License.Client
Imports Dormeto.Report

Partial Friend Class FRM_DISEGNO
	Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Needs at least two tests in CollSezione. The file is a sequence of key/value lines: a
    ''' header, then one block per test in collection order. Changing the order of the WriteLine
    ''' calls changes the file layout.
    ''' </summary>
    Public Sub mnucreasezione_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnucreasezione.Click
        Dim sFileName, FileSezione, dirname, File1 As String
        Dim MisureParziali, MisureTotali, Quotatotale As Single
        Dim ascisse() As Single
        Dim Quote() As Single
        Dim i, j As Short
        Dim Dimensioni As Short
        Dim NumFileSCPT As Short
        Dim FileData As Short
        Dim Sost As Short
        Dim Shift, Prof As Single
        Dim Sigla As String
        Dim col As Short
        Dim N As Short
        Dim NumStrati As Short
        Dim ValP As Single
        Dim tutti_a_zero As Boolean
        Dim NumCol, IdxSca As Short
        ' UBound of 1 or less means at most one usable entry, because slot 0 is ignored, and a
        ' section needs two.
        If UBound(CollSezione) <= 1 Then
            Call GMsgBox(Lr(883), MsgBoxStyle.Information)
            Exit Sub
        End If
        Dimensioni = UBound(CollSezione)
        ' Sized to Dimensioni so that indices 1..Dimensioni line up with CollSezione; index 0
        ' stays unused.
        ReDim ascisse(Dimensioni)
        ReDim Quote(Dimensioni)
        N = CollSezione(1)
        ascisse(1) = 0
        Quote(1) = ProvaX(N).VertCad.z
        ' Stays True only if every elevation is zero. It only triggers a warning and the export
        ' still goes ahead.
        tutti_a_zero = (Quote(1) = 0)
        For i = 2 To Dimensioni Step 1
            col = CollSezione(i)
            NumCol = CollSezione(i - 1)
            With ProvaX(col).VertCad
                ' Plan distance from the previous test in pick order, not sorted. For example,
                ' tests at (0,0), (3,4) and (3,10) give abscissas 0, 5 and 11.
                MisureParziali = Math.Sqrt((ProvaX(NumCol).VertCad.x - .x) ^ 2 + (ProvaX(NumCol).VertCad.Y - .Y) ^ 2)
            End With
            ascisse(i) = ascisse(i - 1) + MisureParziali
            Quote(i) = ProvaX(col).VertCad.z
            If Quote(i) <> 0 Then
                tutti_a_zero = False
            End If

        Next i
        If tutti_a_zero Then
            Call GMsgBox(Lr(888), MsgBoxStyle.Information)
        End If

        If ActiveFile.Length = 0 Then
            ActiveFile = Application.StartupPath & ax.ir(56263)
        End If
        FileSezione = ExtractFileFromString(ActiveFile)
        ' Cuts the last five characters off the file name to leave a base name for the dialog. A
        ' 12-character name keeps its first 7.
        sFileName = Strings.Left(FileSezione, Len(FileSezione) - 5)

        Dim oDialog As New SaveFileDialog()
        oDialog.Filter = ax.ir(55317) 'Filtro di ricerca file
        oDialog.FileName = sFileName
        If oDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
            sFileName = (oDialog.FileName)
        Else
            Exit Sub
        End If
        oDialog = Nothing
        If Len(sFileName) = 0 Then
            Exit Sub
        End If
        ' FreeFile supplies an unused file number. Each WriteLine call writes its values as one
        ' comma-separated line.
        FileData = FreeFile()
        Call FileOpen(FileData, sFileName, OpenMode.Output)
        Call WriteLine(FileData, ax.ir(55364), ax.ir(55391))
        Call WriteLine(FileData, ax.ir(55383), CStr(CShort(OpzChart.ScalaNImpos)))
        Call WriteLine(FileData, ax.ir(55401), OpzChart.ValoreMaxN)
        Call WriteLine(FileData, ax.ir(55439), Dimensioni)

        For j = 1 To Dimensioni Step 1
            NumFileSCPT = CollSezione(j)
            Call WriteLine(FileData, ax.ir(55435), ProvaX(NumFileSCPT).SiglaProva)
            Call WriteLine(FileData, ax.ir(55455), ascisse(j))
            Call WriteLine(FileData, ax.ir(55451), Quote(j))
            ' Layer 0 acts only as the top boundary. The thickness of layer k is z(k) − z(k−1), so
            ' depths 0, 1.5 and 4 give thicknesses 1.5 and 2.5.
            NumStrati = UBound(ProvaX(NumFileSCPT).strati)
            Call WriteLine(FileData, ax.ir(55466), CStr(NumStrati))
            With ProvaX(NumFileSCPT)
                For IdxSca = 1 To NumStrati Step 1
                    MisureParziali = .strati(IdxSca).z - .strati(IdxSca - 1).z
                    Call WriteLine(FileData, ax.ir(55501), CstrR(MisureParziali))
                    Call WriteLine(FileData, ax.ir(57329), .strati(IdxSca).Colore)
                    Call WriteLine(FileData, ax.ir(56379), .strati(IdxSca).PathRetini)
                    ' The empty string is stored back into the test's own layer, so ProvaX itself
                    ' is modified here and not just the output.
                    If .strati(IdxSca).Descrizione Is Nothing Then
                        .strati(IdxSca).Descrizione = ""
                    End If
                    Call WriteLine(FileData, ax.ir(56415), .strati(IdxSca).Descrizione)
                    Call WriteLine(FileData, ax.ir(56421), .strati(IdxSca).TipoTerr)
                    ' TipoTerr 2 writes cohesive parameters and 1 writes granular ones; any other
                    ' value writes only the common layer fields. Both branches emit the same keys,
                    ' but in a different order, and write ax.ir(56485) for values that do not
                    ' apply. Weights are converted from t/m³ to kN/m³ and pressures from kg/cm² to
                    ' kN/m².
                    Select Case .strati(IdxSca).TipoTerr
                        Case 2
                            Call WriteLine(FileData, ax.ir(56458), Conversion.SdMetricConvert_Weigth(.strati(IdxSca).P_Coesivi.PUV, Dormeto.Converter.ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            Call WriteLine(FileData, ax.ir(56452), Conversion.SdMetricConvert_Weigth(.strati(IdxSca).P_Coesivi.PUV_Saturo, Dormeto.Converter.ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            Call WriteLine(FileData, ax.ir(56471), ax.ir(56485))
                            Call WriteLine(FileData, ax.ir(56513), ax.ir(56485))
                            Call WriteLine(FileData, ax.ir(56686), Conversion.SdMetricConvert_Pressure(ValR(.strati(IdxSca).P_Coesivi.Cu), Dormeto.Converter.ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            Call WriteLine(FileData, ax.ir(56691), Conversion.SdMetricConvert_Pressure(.strati(IdxSca).P_Coesivi.Ey, Dormeto.Converter.ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            Call WriteLine(FileData, ax.ir(56735), Conversion.SdMetricConvert_Pressure(.strati(IdxSca).P_Coesivi.Mo, Dormeto.Converter.ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            Call WriteLine(FileData, ax.ir(56782), ax.ir(56485))
                        Case 1
                            Call WriteLine(FileData, ax.ir(56458), Conversion.SdMetricConvert_Weigth(.strati(IdxSca).P_Incoerenti.Peso_unita_di_volume, Dormeto.Converter.ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            Call WriteLine(FileData, ax.ir(56452), Conversion.SdMetricConvert_Weigth(.strati(IdxSca).P_Incoerenti.Peso_unita_di_volume_Saturo, Dormeto.Converter.ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            Call WriteLine(FileData, ax.ir(56471), CstrR(.strati(IdxSca).P_Incoerenti.Angolo_Attrito))
                            Call WriteLine(FileData, ax.ir(56686), ax.ir(56485))
                            Call WriteLine(FileData, ax.ir(56513), ax.ir(56485))
                            Call WriteLine(FileData, ax.ir(56691), Conversion.SdMetricConvert_Pressure(.strati(IdxSca).P_Incoerenti.Modulo_Young, Dormeto.Converter.ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            Call WriteLine(FileData, ax.ir(56735), Conversion.SdMetricConvert_Pressure(.strati(IdxSca).P_Incoerenti.Modulo_Edometrico, Dormeto.Converter.ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            Call WriteLine(FileData, ax.ir(56782), CstrR(.strati(IdxSca).P_Incoerenti.Modulo_Poisson))
                    End Select

                Next IdxSca
                Call WriteLine(FileData, ax.ir(56788), "")
                ' The instrument step Passo is written divided by 100, so 20 becomes 0.2. The
                ' number of readings is Prof*100/Passo: Prof 6 with Passo 20 gives 30. A step of
                ' zero or less gives no readings, which avoids a division by zero.
                col = Find_Strumento(NumFileSCPT)
                Sost = Strumenti(col).Passo
                Call WriteLine(FileData, ax.ir(56828), CstrR(Sost / 100))
                If Sost <= 0 Then
                    ValP = 0
                Else
                    ValP = .Prof * 100 / Sost
                End If
                ' Quotatotale is reused here as the running maximum of the blow counts, written
                ' once after the readings.
                Quotatotale = 0
                For Prof = 1 To ValP Step 1
                    Try
                        ' Any index that NColpi cannot supply is caught and written as a 0
                        ' reading, so the number of lines always matches ValP.
                        MisureParziali = .NColpi(Prof)
                    Catch ex As Exception
                        MisureParziali = 0
                    End Try
                    If MisureParziali > Quotatotale Then
                        Quotatotale = MisureParziali
                    End If
                    Call WriteLine(FileData, ax.ir(49684), CStr(MisureParziali))
                Next Prof
                Call WriteLine(FileData, ax.ir(49454), CStr(Quotatotale))
                Call WriteLine(FileData, ax.ir(50329), .ColoreProva)
            End With
        Next j
        ' The file is closed before the viewer is offered, so the viewer sees the complete file.
        Call FileClose(FileData)
        Dim risp As MsgBoxResult
        Dim stringa1 As String
        Dim photoviewerPath As String

        stringa1 = Lr(884) & ax.ir(50361) & Lr(885)
        ' If the stored path does not exist, the same setting is read again and then the user is
        ' asked to pick the program. A picked file that exists is saved and read back; one that
        ' does not exist ends the routine. If the picker is cancelled, the yes/no prompt is still
        ' shown.
        photoviewerPath = GetSetting(ax.ir(50357), ax.ir(50369), ax.ir(50409))
        If Not FileExists(photoviewerPath) Then
            photoviewerPath = GetSetting(ax.ir(50357), ax.ir(50369), ax.ir(50409))
            If Not FileExists(photoviewerPath) Then
                Call GMsgBox(Lr(886) & ax.ir(50428) & Lr(935), MsgBoxStyle.Information)
                Dim oOpenDialog As New OpenFileDialog
                oOpenDialog.Filter = ax.ir(50425)
                If oOpenDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If System.IO.File.Exists(oOpenDialog.FileName) Then
                        SaveSetting(ax.ir(50357), ax.ir(50369), ax.ir(50409), oOpenDialog.FileName)
                        photoviewerPath = GetSetting(ax.ir(50357), ax.ir(50369), ax.ir(50409))
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' The question is shown with the viewer path as the third argument. The viewer starts only
        ' on Yes.
        risp = GMsgBox(stringa1, vbYesNo + MsgBoxStyle.Information, photoviewerPath)

        If Not risp = vbYes Then Exit Sub
        Dim p As ProcessStartInfo = New ProcessStartInfo

        p.FileName = photoviewerPath
        MDIFORM1.TXTINFO.Text = sFileName
        ' Quotes around the path keep a file name containing spaces as a single argument.
        p.Arguments = """" & Trim(sFileName) & """"

        Try
            Process.Start(p)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Lr(5009, ax.ir(50433)), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


    End Sub


    ''' <summary>
    ''' Nothing happens without a current test. The menu check state is flipped and copied into the
    ''' test's Selected flag, then the canvas is redrawn to show it.
    ''' </summary>
    Public Sub mnudastampare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudastampare.Click
        If Provacorrente = 0 Then
            Call GMsgBox(Lr(851), MsgBoxStyle.Information)
            Exit Sub
        End If
        mnudastampare.Checked = Not mnudastampare.Checked
        ProvaX(Provacorrente).Selected = mnudastampare.Checked
        Call Redraw(canvasVD, 1)
    End Sub

    ''' <summary>
    ''' Brings the correlations form up for the current test. Any exception while showing it is
    ''' reported in a message box and not rethrown.
    ''' </summary>
    Public Sub mnuelabora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelabora.Click

        If Provacorrente = 0 Then
            Call GMsgBox(Lr(851), MsgBoxStyle.Information)
            Exit Sub
        End If

        Try
            FRM_Correlazioni.BringToFront()
            FRM_Correlazioni.Show()
        Catch ex As Exception
            MessageBox.Show(ax.ir(51719) & Environment.NewLine & Environment.NewLine & ax.ir(51256) & ex.Message & Environment.NewLine & Environment.NewLine & ax.ir(51276) & Environment.NewLine & Environment.NewLine & ax.ir(51457), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try



    End Sub

    ''' <summary>
    ''' Same as mnuelabora_Click but without exception handling. It has no Handles clause, so only
    ''' direct calls reach it.
    ''' </summary>
    Private Sub mnuelaborapassoelabora_Click()

        If Provacorrente = 0 Then
            Call GMsgBox(Lr(851), MsgBoxStyle.Information)
            Exit Sub
        End If

        FRM_Correlazioni.BringToFront()
        FRM_Correlazioni.Show()

    End Sub
    Private Sub mnuelaborapassoesporta_Click()

    End Sub
    ''' <summary>
    ''' Clears calcolata on the current test's ProvaXPasso entry before showing the correlations
    ''' form. It uses message 688 where the other handlers use 851.
    ''' </summary>
    Private Sub mnuelaborapassorielabora_Click()
        Dim N As Short
        If Provacorrente = 0 Then
            Call GMsgBox(Lr(688), MsgBoxStyle.Information)
            Exit Sub
        End If
        N = Provacorrente
        ProvaXPasso(N).calcolata = False
        FRM_Correlazioni.BringToFront()
        FRM_Correlazioni.Show()
    End Sub

    ''' <summary>
    ''' Stops early when VersioneDiprovaGPA_WP returns True. A new report object replaces the shared
    ''' cStampa with its index cleared. The report is shown maximized before Stampa_Tutto fills its
    ''' text control, and the BeginBusy/EndBusy calls bracket the fill.
    ''' </summary>
    Public Sub mnuelaboratutti_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelaboratutti.Click
        Dim t As TXTextControl.TextControl
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then
            Exit Sub
        End If

        ReportTuttiAutori = True
        cStampa = New Dormeto.Report.ClassPrintReport

        cStampa.BarraSegnalibriVisibile = True

        cStampa.IndiceClear()

        cStampa.showForm(FormWindowState.Maximized)
        t = cStampa.getTxTextControl()
        t.EditMode = 1 ' passa in modalità readonly l'oggetto TXTextcontrol1
        cStampa.BeginBusy()
        Stampa_Tutto(t)
        cStampa.EndBusy()
    End Sub

    ''' <summary>
    ''' The checked state goes into TipoElaborazione: CInt(True) is −1, so Math.Abs stores 1 when
    ''' checked and 0 when unchecked.
    ''' </summary>
    Public Sub mnuelaborazionepasso_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuelaborazionepasso.Click
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then
            Exit Sub
        End If

        If Provacorrente = 0 Then
            Call GMsgBox(Lr(851, ax.ir(51599)), MsgBoxStyle.Information)
            Exit Sub
        End If
        mnuelaborazionepasso.Checked = Not mnuelaborazionepasso.Checked
        ProvaX(Provacorrente).TipoElaborazione = Math.Abs(CInt(mnuelaborazionepasso.Checked))
    End Sub

    Public Sub mnueliminasezione_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnueliminasezione.Click
        ' Shrinking the list to the single unused slot 0 empties the section, because only indices
        ' from 1 are read. The redraw then removes it from the canvas.
        ReDim CollSezione(0)
        Call Redraw(canvasVD, 1)
    End Sub

    Public Sub mnuesporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuesporta.Click
        ' Until the export starts, any runtime error in this routine is skipped silently.
        On Error Resume Next
        Dim i As Integer
        Dim sFilename As String
        Dim basepath As String
        Dim FileSezione As String

        FileSezione = ExtractFileFromString(ActiveFile)
        basepath = FileSezione
        ' i is never assigned and so is 0, which makes the suggested name the active file name
        ' minus its last four characters, then ax.ir(51639), then "0".
        sFilename = Strings.Left(basepath, Len(basepath) - 4) & ax.ir(51639) & i
        Dim oDialog As New SaveFileDialog()
        oDialog.InitialDirectory = My.Application.Info.DirectoryPath & ax.ir(52881)
        oDialog.Filter = ax.ir(52919)
        oDialog.FileName = sFilename
        If oDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If Len(oDialog.FileName) = 0 Then Exit Sub  'Controllo se ha inserito il nome del file
        sFilename = (oDialog.FileName)
        ' From here on, errors jump to ErroreEsporta and are shown to the user instead of being
        ' skipped.
        On Error GoTo ErroreEsporta
        ' The first filter of the dialog selects CreafileEdp; any other filter selects
        ' CreaFileXML.
        Select Case oDialog.FilterIndex
            Case 1
                CreafileEdp(sFilename)
            Case Else
                CreaFileXML(sFilename)
        End Select
        oDialog = Nothing
        Exit Sub
ErroreEsporta:
        ' Shows the text of any error raised while writing the export file; the routine then ends.
        MessageBox.Show(Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub


End Class
