Imports System.Windows.Forms
Imports Xunit
Imports DYNAMIC

' Reports, exports and options of 001, each from just behind its licence gate.
Public Class ReportsExportsOptionsTests

    ''' <summary>A project of two tests (DPSH with readings and two layers), as a loaded file leaves it.</summary>
    Private Shared Sub Progetto()
        Main_Mod.obj = {New Main_Mod.Rk} : Main_Mod.CollSezione = {0S} : Module_Draw.RastObj = {New Module_Draw.Raster}
        Main_Mod.Strumenti = {New Main_Mod.StrumentiStruct, New Main_Mod.StrumentiStruct With {.Id = 1, .Tipo = "DPSH", .Passo = 20, .PesoMaglio = 63.5F, .Coefcorrelaznspt = 1.5F}}
        Dim p(2) As Main_Mod.ProvaSCPT
        For j As Integer = 1 To 2
            p(j).Initialize()
            p(j).Tipo = 100 : p(j).DimensioneForo = 0.5F : p(j).Selected = True : p(j).SiglaProva = "P" & j : p(j).StrumentoID = 1 : p(j).Prof = 4 : p(j).Qfalda = {New Main_Mod.QuoteFd} : p(j).ProvaForo = {New Main_Mod.ProvaInforo}
            p(j).rd = New Single(20) {} : p(j).NColpiRivestimento = New Single(20) {}
            p(j).Vert(0).x = 45.46 + j / 100 : p(j).Vert(0).Y = 9.19 : p(j).Vert(1).x = 10 * j
            p(j).NColpi = {0, 3, 5, 8, 12, 15, 9, 7, 11, 14, 20, 22, 18, 16, 13, 21, 25, 24, 19, 17, 23}
            p(j).strati = {New Main_Mod.Strato, New Main_Mod.Strato With {.z = 1.6, .Descrizione = "Argilla", .NsptMedio = 8, .TipoTerr = 1},
                New Main_Mod.Strato With {.z = 4, .Descrizione = "Sabbia", .NsptMedio = 20, .TipoTerr = 2}}
        Next
        Main_Mod.ProvaX = p : Main_Mod.ProvaXPasso = CType(p.Clone(), Main_Mod.ProvaSCPT())
        Module_PortanzaMod.Fondaz = New Module_PortanzaMod.Fondazione(2) {}
        OpzChart.DimensioneFont1 = 1 : OpzChart.DimensioneFont2 = 1
    End Sub

    ''' <summary>The user's settings file as a first start leaves it: Sub Main's MigrateUserFiles copies the one shipped in
    ''' Setup beside DYNAMIC.exe (the install folder it looks in is the entry program's, here the test runner's).</summary>
    Friend Shared Sub Impostazioni()
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDIFORM1).Assembly.Location), "Setup", "dynamic_win.ini"), AppPaths.GetDinamicIniWritePath(), True)
    End Sub

    <Fact>
    Public Sub ReportOfAllAuthorsHoldsTablesAndBookmarksAndSavesAsRtfAndPdf()
        Progetto()
        Impostazioni()
        Main_Mod.ReportTuttiAutori = True : Main_Mod.ReportSoloLetture = False
        Module_Report.SetTextControl()
        Using m As New MDIFORM1()
            m.CreaReport(947)
        End Using
        Dim tx = Module_ReportPub.cStampa.getTxTextControl()
        Dim tv = CType(tx.FindForm().Controls.Find("TreeView1", True).Single(), TreeView)
        Assert.Equal({"P1", "P2"}, tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Contains(vbFormFeed, tx.Text)
        Dim f As String = Nome()
        tx.Save(f & ".rtf", TXTextControl.StreamType.RichTextFormat)
        tx.Save(f & ".pdf", TXTextControl.StreamType.AdobePDF)
        Dim back As New TXTextControl.TextControl()
        back.Load(f & ".rtf", TXTextControl.StreamType.RichTextFormat)
        Assert.True(back.Tables.Count >= 4, "tables: " & back.Tables.Count)
        Assert.Equal(tx.Tables.Count, back.Tables.Count)
        Assert.StartsWith("%PDF", IO.File.ReadAllText(f & ".pdf"))
        tx.FindForm().Dispose()
    End Sub

    <Fact>
    Public Sub BlackHeadingColourGivesAWhiteHeading()
        Dim tx As New TXTextControl.TextControl()
        Module_ReportPub.cStampa = New Dormeto.Report.ClassPrintReport(tx)
        Dim id As Integer = 7
        Module_ReportPub.TxInserisciTabella(tx, New String(2, 2) {{"", "", ""}, {"", "z", "N"}, {"", "1.0", "12"}}, Drawing.Color.Black.ToArgb(), 0, id)
        ' The heading's black text stays readable: a black heading colour is taken as white.
        Assert.Equal(Drawing.Color.White.ToArgb(), tx.Tables.GetItem(id).Cells.GetItem(1, 1).CellFormat.BackColor.ToArgb())
    End Sub

    ''' <summary>Runs a ribbon command through the main window's own dispatch, as a click on its button does.</summary>
    Friend Shared Sub Comando(m As MDIFORM1, id As String)
        GetType(MDIFORM1).GetMethod("CommandBars_Execute", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {New C1.Win.Ribbon.RibbonButton With {.Tag = id}, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ReadingsOnlyReportLeavesOutTheCorrelationTablesThatPerAuthorPrints()
        Progetto()
        Impostazioni()
        Module_Setup.SetParamPrint.Correlaz_Coesivi_Cu = 1 : Module_Setup.SetParamPrint.Correlaz_Incoerenti_Fi = 1
        Dim tabelle = Function(id As String)
                          Using m As New MDIFORM1()
                              Comando(m, id)
                          End Using
                          Dim tx = Module_ReportPub.cStampa.getTxTextControl()
                          tx.FindForm().Dispose()
                          Return tx.Tables.Count
                      End Function
        Dim letture As Integer = tabelle("3067"), autori As Integer = tabelle("3062")
        Assert.Equal(5, letture) ' title, and per test its readings and its layers
        Assert.True(autori > letture, autori & " tables")
        Module_Setup.SetParamPrint = Nothing
    End Sub

    ''' <summary>The plan window, shown as the started program shows it (its Load sets up the canvas).</summary>
    Private Shared Function Pianta() As FRM_DISEGNO
        DYNAMIC.My.MyProject.Forms.FRM_DISEGNO.Show()
        Return DYNAMIC.My.MyProject.Forms.FRM_DISEGNO
    End Function

    ''' <summary>A new file name in a folder of no images (Mono's file dialog, listing the folder last used, deadlocks when answered while it makes thumbnails).</summary>
    Private Shared Function Nome() As String
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.GetTempPath() & "dynamic_files").FullName, IO.Path.GetRandomFileName())
    End Function

    ''' <summary>Runs a step whose file dialog a timer answers with file (Nothing cancels it; Mono's dialog form holds its dialog in "owner": the name goes in its box, then its button) and whose other dialogs it closes.</summary>
    Friend Shared Sub ConFile(file As String, passo As Action)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    Dim d = TryCast(DialogoDi(f), FileDialog)
                    If d IsNot Nothing Then
                        Dim c = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                        If file Is Nothing Then CType(c("cancelButton"), Button).PerformClick() : Continue For
                        CType(c("fileNameComboBox"), Control).Text = file : CType(c("openSaveButton"), Button).PerformClick()
                    ElseIf f.Modal Then
                        f.Close() ' DirectCAD's licence prompt and its refusal
                    End If
                Next
            End Sub
        t.Start()
        Try
            passo()
        Finally
            t.Dispose()
        End Try
    End Sub

    ''' <summary>The common dialog a form of Mono's shows (it holds it in "owner"), or Nothing.</summary>
    Friend Shared Function DialogoDi(f As Form) As CommonDialog
        Dim ty As Type = f.GetType(), o As Reflection.FieldInfo = Nothing
        While ty IsNot Nothing AndAlso o Is Nothing
            o = ty.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) : ty = ty.BaseType
        End While
        Return TryCast(o?.GetValue(f), CommonDialog)
    End Function

    <Fact>
    Public Sub Ags4ExportedProjectImportsBackItsTestsAndLayers()
        Progetto()
        Dim f As String = Nome() & ".ags4", m As New MDIFORM1()
        Main_Mod.ProvaX(2).Vert(1).z = 1.5 ' ground level
        Module_Pub.ActiveFile = f & ".gpa"
        ConFile(Nothing, Sub() m.mnu_ags4_export())
        Assert.False(IO.File.Exists(f & ".xml")) ' cancelled: not written under the suggested name
        ConFile(f, Sub() m.mnu_ags4_export())
        Assert.Contains("""LOCA""", IO.File.ReadAllText(f))
        Assert.Contains("""45.48"",""9.19""", IO.File.ReadAllText(f)) ' LOCA_LAT, LOCA_LON
        Main_Mod.ProvaX = Nothing
        Pianta()
        ' The import ends by drawing the plan, where DirectCAD's licence refuses.
        Assert.Contains("DirectCAD", Record.Exception(Sub() ConFile(f, Sub() m.MNU_AGS4_IMPORT())).Message)
        Assert.Equal(2, UBound(Main_Mod.ProvaX))
        Assert.Equal({"P1", "P2"}, {Main_Mod.ProvaX(1).SiglaProva, Main_Mod.ProvaX(2).SiglaProva})
        With Main_Mod.ProvaX(2)
            Assert.Equal({45.48, 9.19, 20, 1.5}, {.Vert(0).x, .Vert(0).Y, .Vert(1).x, .Vert(1).z})
            Assert.Equal({"Argilla", "Sabbia"}, {.strati(1).Descrizione, .strati(2).Descrizione})
            Assert.Equal(4.0F, .strati(2).z)
        End With
    End Sub

    <Fact>
    Public Sub ImportOfReadingsSkipsLinesWithFewerThanTwoFields()
        Progetto()
        Dim f As String = Nome() & ".cfg", m As New MDIFORM1()
        ' The separators it looks for are hidden strings (blank here), so every line reads as one field.
        IO.File.WriteAllLines(f, {"0.2;3", "0.4;5", "0.6;8", ""})
        Assert.Null(Record.Exception(Sub() ConFile(f, Sub() m.ImportaFile())))
    End Sub

    <Fact>
    Public Sub PlanExportsToDxfPdfImageAndClipboard()
        Progetto()
        Dim p As New FRM_DISEGNO(), f As String = Nome()
        p.Show()
        ' DXF: texts stop at the hidden character table of 010's DXFManager.CorreggiCaratteri, so a line and a circle.
        p.canvasVD.dwCLS()
        p.canvasVD.dwLine(0, 0, 10, 10, 0) : p.canvasVD.dwCircle(5, 5, 2, 0, 0)
        ConFile(f & ".dxf", Sub() p.canvasVD.ExportGraphic(""))
        Dim dxf As String = IO.File.ReadAllText(f & ".dxf")
        Assert.Contains("CIRCLE", dxf)
        Assert.Contains("LINE", dxf)
        p.canvasVD.dwCLS()
        p.canvasVD.Pdf(f & ".pdf")
        Assert.StartsWith("%PDF", IO.File.ReadAllText(f & ".pdf"))
        Dim jpg As String = IO.Path.GetTempFileName() & ".jpg"
        p.canvasVD.ExportImage(jpg)
        Using b As New Drawing.Bitmap(jpg)
            Assert.Equal(1358, b.Width)
        End Using
        p.canvasVD.Copy()
        Assert.True(Clipboard.ContainsImage())
        ' Drawing a plan that has objects asks for DirectCAD's licence, which refuses.
        Dim ex = Record.Exception(Sub() ConFile("", Sub() Module_Draw.Redraw(p.canvasVD, 1, 0, False)))
        Assert.Contains("DirectCAD", ex.Message)
    End Sub

    <Fact>
    Public Sub PrintPreviewOpensOnOnePageForThePrinterChosenInPrinterSetup()
        Progetto()
        Dim m As New MDIFORM1(), p = Pianta(), pagina As String = Nothing, stampante As Object = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If TypeOf f Is Dormeto.xDirectCad.GCadPrint Then
                                       pagina = f.Controls.Find("PageCounter", True).Single().Text
                                       stampante = CType(GetType(Dormeto.xDirectCad.GCadPrint).GetField("settings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Dormeto.xDirectCad.GCadPrint.GCadPrintSettings).PrintDoc.PrinterSettings
                                       f.Close()
                                   ElseIf f.Modal Then ' the printer dialog: OK
                                       If f.AcceptButton Is Nothing Then f.Close() Else f.AcceptButton.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        m.PaneInfoPrinter.Text = "?"
        GetType(MDIFORM1).GetMethod("mnuimpostaprinter_click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, Nothing)
        p.canvasVD.dwCLS()
        p.canvasVD.PrintPreview("")
        t.Dispose()
        Assert.Equal("1 of 1", pagina)
        Assert.Same(MDIFORM1.Stampante, stampante)
        Assert.Equal(MDIFORM1.Stampante.PrinterName, m.PaneInfoPrinter.Text)
    End Sub

    <Fact>
    Public Sub SectionFileListsTheChosenTestsWithLayerThicknessesAndBlows()
        Progetto()
        Main_Mod.CollSezione = {0S, 1S, 2S} : Module_Pub.ActiveFile = IO.Path.GetTempPath() & "progetto.dyn"
        Dim p As New FRM_DISEGNO(), f As String = Nome() & ".sez"
        ' After writing, it offers a viewer whose settings key is hidden (blank), which stops it.
        Assert.NotNull(Record.Exception(Sub() ConFile(f, Sub() p.mnucreasezione_Click(Nothing, EventArgs.Empty))))
        Dim l() As String = IO.File.ReadAllLines(f)
        Assert.Equal({""""",2", """"",""P1""", """"",0"}, l.Skip(3).Take(3))
        Assert.Equal({""""",""2""", """"",""1.6"""}, l.Skip(7).Take(2))
        Assert.Equal(""""",""2.4""", l(l.ToList().IndexOf(""""",""Sabbia""") - 3))
        Assert.Contains(""""",""P2""", l)
        Assert.Contains(""""",""25""", l)
    End Sub

    <Fact>
    Public Sub TestFilesAreWrittenAsEdpXmlAndAllTestsDat()
        Progetto()
        Main_Mod.Provacorrente = 2
        Dim p As New FRM_DISEGNO(), f As String = Nome()
        p.CreafileEdp(f & ".edp")
        Dim edp() As String = IO.File.ReadAllLines(f & ".edp")
        ' Its keys and the coordinate separator are hidden strings (blank here).
        Assert.Equal({""""",""P2""", """"",""4""", """"",""0.2""", """"",""20"""}, edp.Take(5).Where(Function(l, i) i <> 1))
        Assert.Contains(""""",""25""", edp)
        p.CreaFileXML(f & ".xml")
        Assert.Contains("P2", IO.File.ReadAllText(f & ".xml"))
        ConFile(f & ".dat", Sub() p.CreafileEdAll())
        Dim dat As String = IO.File.ReadAllText(f & ".dat")
        Assert.Contains("""Prova"",""P1""", dat)
        Assert.Contains("""Prova"",""P2""", dat)
        Assert.Contains("""N"",""25""", dat)
    End Sub

End Class
