' Wraps a shared ClassPrintReport so report code can write text, bookmarks, tab stops and tables
' into a TX Text Control document, and builds page headers and footers. The public wrappers other
' than the header/footer builder delegate to the module field cStampa, so it must be assigned
' before any of them is called. The header/footer routines add all four header and footer kinds.
' They fill the running header with a bordered one-cell table and the running footer with a table
' and a centred page-number field, then blank the first-page ones.
Imports TXTextControl
Imports Dormeto.Report


Module Module_ReportPub
    ''' <summary>
    ''' Shared report writer used by the wrappers below; it is Nothing until a caller assigns it.
    ''' </summary>
    Public cStampa As ClassPrintReport

    ''' <summary>
    ''' Writes X left-aligned and passes on only the bold flag. A Nothing string writes nothing,
    ''' while an empty string still reaches Write.
    ''' </summary>
    Public Sub StampaF(ByRef txt As TXTextControl.TextControl, ByRef X As String, Optional Jbold As Boolean = False, Optional ByRef Jital As Boolean = False, Optional ByRef Jalig As Integer = 0, Optional ByRef Jcol As Integer = 0)
        If X IsNot Nothing Then
            cStampa.Write(X, ClassPrintReport.EnumAlign.ALIGN_LEFT, Jbold, False, "", Nothing, 0)
        End If

    End Sub


    Public Sub InsertBookMark(ByRef TXTextControl1 As TXTextControl.TextControl, ByRef TextBookMark As String, Optional indent As Integer = 0)
        cStampa.InsertBookMark(TextBookMark, indent, True)
    End Sub


    ''' <summary>
    ''' Same layout as the public overload below, but the texts come from ir(12064) and ir(11344),
    ''' and no extra footer text or header alignment is set.
    ''' </summary>
    Private Sub AggiungiHeaderFooter(ByVal cStampa As ClassPrintReport)

        'Aggiungiamo l'intestazione e pie' pagina alle pagine
        With (cStampa.getTxTextControl.HeadersAndFooters)
            ' Header and Footer serve the pages after the first and FirstHeader and FirstFooter
            ' serve page 1, which is blanked at the end.
            .Add(HeaderFooterType.Header)
            .Add(HeaderFooterType.FirstHeader)
            .Add(HeaderFooterType.Footer)
            .Add(HeaderFooterType.FirstFooter)
        End With

        Dim HeaderNot As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.Header)
        Dim Header As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstHeader)
        Dim FooterNot As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
        Dim Footer As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstFooter)


        'i bicchierini con numeracie' pagina
        Dim tablesO As TXTextControl.TableCollection = HeaderNot.Tables
        ' A one-cell table holds the header text, and its bottom border draws the rule under it
        ' because grid lines are hidden.
        tablesO.Add(1, 1)
        tablesO.GridLines = False

        Dim myCellO As TXTextControl.TableCell = tablesO.GetItem(0).Cells.GetItem(1, 1)
        myCellO.Text = ir(12064)
        myCellO.CellFormat.BottomBorderWidth = 1

        'i bicchierini con numeracie' pagina
        Dim tablesC As TXTextControl.TableCollection = FooterNot.Tables
        ' Two rows by one column: only cell (1,1) gets text and a top border.
        tablesC.Add(2, 1)
        tablesC.GridLines = False

        Dim myCellC As TXTextControl.TableCell = tablesC.GetItem(0).Cells.GetItem(1, 1)
        myCellC.Text = ir(11344)

        myCellC.CellFormat.TopBorderWidth = 1

        ' Places the caret at the selection text's length so the centring and the page-number
        ' field apply from there.
        FooterNot.Selection.Start = (FooterNot.Selection.Text.Length)

        FooterNot.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Dim PageNumberField As PageNumberField = New PageNumberField(1, NumberFormat.ArabicNumbers)
        PageNumberField.Editable = False
        PageNumberField.DoubledInputPosition = True
        FooterNot.PageNumberFields.Add(PageNumberField)

        ' Empty text in the first-page header and footer keeps the table and the page number off
        ' page 1.
        Header.Selection.Text = ""
        Footer.Selection.Text = ""




    End Sub


    ''' <summary>
    ''' Rows of ArrTab are 1-based, with column 1 holding the tab position and column 2 the TabType
    ''' value. Both arrays have UBound+1 slots and slot 0 is never written, so rows 1..3 give
    ''' setTabs four entries whose first is 0.
    ''' </summary>
    Public Sub Manage_TabTx(ByRef Objsr As Object, ByRef ArrTab(,) As Single)

        Dim i As Integer
        Dim p As Integer

        p = UBound(ArrTab)


        Dim tabsLeft(p) As Double
        Dim tabsType(p) As TXTextControl.TabType

        For i = 1 To UBound(ArrTab)
            tabsLeft(i) = ArrTab(i, 1)
            tabsType(i) = ArrTab(i, 2)
        Next

        cStampa.setTabs(tabsLeft, tabsType)


    End Sub


    Public Sub TxInserisciTabella(ByVal Tx As TXTextControl.TextControl, ByVal M(,) As String, ByVal ColoreIntestazione1 As Integer, ByVal bordo As Short, Optional ByRef tableID As Integer = 0, Optional ByVal AllLeft As Boolean = False)
        Dim vRigheM As Integer
        Dim vColonneM As Integer
        Dim Rig As Integer
        Dim Col As Integer
        Dim ColoreIntestazione As System.Drawing.Color

        vRigheM = UBound(M, 1)
        vColonneM = UBound(M, 2)
        ' Alignments are matched to cells by index, and only rows and columns from 1 up are
        ' filled.
        Dim ArrAlig(vRigheM, vColonneM) As ClassPrintReport.EnumAlign

        Try
            ' With the ARGB integer -16777216 (opaque black) the colour is turned into white
            ' below, while 0 is transparent black, differs from Black and is kept.
            ColoreIntestazione = System.Drawing.Color.FromArgb(ColoreIntestazione1)
        Catch ex As Exception
            ColoreIntestazione = System.Drawing.Color.White
        End Try
        If ColoreIntestazione.ToArgb() = System.Drawing.Color.Black.ToArgb() Then
            ColoreIntestazione = System.Drawing.Color.White
        End If

        If AllLeft Then

            For Rig = 1 To vRigheM
                For Col = 1 To vColonneM
                    ArrAlig(Rig, Col) = ClassPrintReport.EnumAlign.ALIGN_LEFT
                Next Col
            Next Rig

        Else

            For Rig = 1 To vRigheM
                For Col = 1 To vColonneM
                    If Rig = 1 Then
                        ArrAlig(Rig, Col) = ClassPrintReport.EnumAlign.ALIGN_CENTER
                    Else
                        ArrAlig(Rig, Col) = ClassPrintReport.EnumAlign.ALIGN_RIGHT
                    End If
                Next Col
            Next Rig

        End If

        Try
            ' An exception from PrintMatrix2 is caught and dropped, so the caller continues
            ' without the table.
            If M IsNot Nothing Then cStampa.PrintMatrix2(M, ArrAlig, ColoreIntestazione, Color.Black, Color.White, Color.Black, bordo <> 0, tableID)
        Catch ex As Exception

        End Try

    End Sub


    Public Sub AggiungiHeaderFooter(ByVal cStampa As ClassPrintReport, ByVal d1 As String, ByVal d2 As String)

        'Aggiungiamo l'intestazione e pie' pagina alle pagine
        With (cStampa.getTxTextControl.HeadersAndFooters)
            .Add(HeaderFooterType.Header)
            .Add(HeaderFooterType.FirstHeader)
            .Add(HeaderFooterType.Footer)
            .Add(HeaderFooterType.FirstFooter)
        End With

        Dim HeaderNot As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.Header)
        Dim Header As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstHeader)
        Dim FooterNot As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
        Dim Footer As HeaderFooter = cStampa.getTxTextControl.HeadersAndFooters.GetItem(HeaderFooterType.FirstFooter)
        HeaderNot.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        'i bicchierini con numeracie' pagina
        Dim tablesO As TXTextControl.TableCollection = HeaderNot.Tables
        tablesO.Add(1, 1)
        tablesO.GridLines = False

        Dim myCellO As TXTextControl.TableCell = tablesO.GetItem(0).Cells.GetItem(1, 1)
        myCellO.Text = d1
        myCellO.CellFormat.BottomBorderWidth = 1

        'i bicchierini con numeracie' pagina
        Dim tablesC As TXTextControl.TableCollection = FooterNot.Tables
        tablesC.Add(2, 1)
        tablesC.GridLines = False

        Dim myCellC As TXTextControl.TableCell = tablesC.GetItem(0).Cells.GetItem(1, 1)
        myCellC.Text = d2

        myCellC.CellFormat.TopBorderWidth = 1

        FooterNot.Selection.Start = (FooterNot.Selection.Text.Length)
        ' Appends the ir(11451) text and then moves the caret five characters back, so the centred
        ' page-number field lands inside that text.
        FooterNot.Selection.Text = ir(11451)
        FooterNot.Selection.Start = (FooterNot.Selection.Text.Length - 5)
        FooterNot.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        Dim PageNumberField As PageNumberField = New PageNumberField(1, NumberFormat.ArabicNumbers)
        PageNumberField.Editable = False
        PageNumberField.DoubledInputPosition = True
        FooterNot.PageNumberFields.Add(PageNumberField)

        Header.Selection.Text = ""
        Footer.Selection.Text = ""




    End Sub

End Module
