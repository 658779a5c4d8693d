' Maps simple drawing calls (circles, lines, rectangles, text, images) onto the active document of
' a CAD canvas, converting OLE integer colors to Color values on the way in. Init must run first,
' because every drawing call goes through GetCad, which reads the canvas stored there and marks
' its active document as the default before returning it. ForeColor, CurrentX, CurrentY, FontName,
' FontSize and FontStyle hold text state shared by PrintVB, TextHeight and TextWidth, so
' consecutive PrintVB calls stack lines downward. Zoom, copy, export, preview and PDF calls act on
' the canvas view rather than on drawn objects.
Imports System.Drawing.Drawing2D
Imports C1.Win.C1Ribbon
Imports Dormeto.DotXLS
Imports Dormeto.GCad
Imports Dormeto.xDirectCad
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects
Public Class Class_VD

#Region "enumeraotri"
    Enum VdConstImg As Integer
        VdImageShowImageTransparent
        VdImageShowImage
    End Enum
    Public Enum VdConstVerJust As Integer
        VdTextVerTop
        VdTextVerBottom

    End Enum

    Public Enum VdConstHorJust As Integer
        VdTextHorRight
        VdTextHorAligned
        VdTextHorCenter
        VdTextHorLeft

    End Enum
    Enum VdConstLineWeight
        LW_100 = 1
    End Enum
#End Region

    ''' <summary>
    ''' Set only by Init; Copy and ExportImage return early while it is Nothing, the other members
    ''' dereference it directly.
    ''' </summary>
    Private cadCanvas As Dormeto.xDirectCad.Canvas

    Public Property ForeColor As Integer

    ''' <summary>
    ''' Pen position for PrintVB, which places text here and moves CurrentY on by each printed
    ''' line's height; CurrentX is never changed by this class.
    ''' </summary>
    Public Property CurrentX As Single = 0


    Public Property CurrentY As Single = 0

    Public Property FontName As String = "Arial"

    Public Property FontSize As Single = 9

    Property FontStyle As FontStyle = FontStyle.Regular

    ''' <summary>
    ''' Attivo per funzioni che non dipendono dai canvas come px2mt funzioni di ritorno valore
    ''' </summary>
    Public Function GetCad() As DirectCAD
        ' Re-marking the document as default on every call keeps the one shown by the canvas as
        ' the target of document-level calls.
        cadCanvas.ActiveDocument.SetAsDefaultCad()
        Return cadCanvas.ActiveDocument
    End Function

    ''' <summary>
    ''' Invert only switches the inverted origin on; passing False leaves whatever origin the
    ''' document already has.
    ''' </summary>
    Public Sub Init(ByRef c As Canvas, ByRef Invert As Boolean, Optional ShowAxis As Boolean = True)
        Me.cadCanvas = c
        If Invert = True Then GetCad.InvertOrigin = True
    End Sub

    'Cancellazione di tutto quanto contenuto nell'elemento grafico.
    Public Sub dwCLS()
        cadCanvas.ActiveDocument.Cls()
    End Sub

    'Disegno di un cerchio.
    Public Function dwCircle(ByRef x As Single, ByRef y As Single, ByRef Radius As Single, ByRef ColC As Integer, ByRef ColI As Integer, Optional AlphaBlending As Byte = 0) As Objects.GCadCircle
        ' ColC is the outline color and ColI the fill, both OLE integers converted with
        ' ColorTranslator.FromOle.
        Return GetCad.dwCircle(x, y, Radius, ColorTranslator.FromOle(ColC), ColorTranslator.FromOle(ColI))

    End Function

    ''' <summary>
    ''' Double overload drawing the same circle as the Single one, with ColB as border and ColF as
    ''' fill.
    ''' </summary>
    Public Function dwCircle(ByRef x As Double, ByRef y As Double, z As Double, ByRef Radius As Double, Thickness As Double, ByRef ColB As Integer, ColF As Integer) As Objects.GCadCircle
        Return GetCad.dwCircle(x, y, Radius, ColorTranslator.FromOle(ColB), ColorTranslator.FromOle(ColF))

    End Function

    Public Function Getview3D() As Boolean
        ' Always reports that no 3D view is active.
        Return False
    End Function


    'Disegno di un segmento.
    Public Function dwLine(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, Optional ByRef Col As Integer = 0) As Objects.GCadLine
        ' Converts the OLE color and delegates to the Color overload; the default 0 gives black.
        Return dwLine(x1, y1, x2, y2, ColorTranslator.FromOle(Col))
    End Function


    'Disegno di un segmento.
    Public Function dwLine(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single, ByRef Col As Color) As Objects.GCadLine
        Return GetCad.dwLine(x1, y1, x2, y2, Col)

    End Function

    'Scrittura testo allineato ad un rettangolo.
    Public Function dwPrintToRect(ByRef Text As String, x1 As Single, y1 As Single,
                                ByRef x2 As Single, ByRef y2 As Single, height As Single,
                                ByRef Angle As Single, ByRef Col As Integer,
                                Optional ByRef Align As Integer = 0) As Objects.GCadObjBase
        Dim cad = GetCad()

        Dim t As GCadObjBase

        ' The font only carries the requested height; f.Size is what the print calls receive.
        Dim f As New Font(FontName, height)

        ' With an inverted origin the two y values are swapped, so y2 becomes the starting edge
        ' for both the point and the rectangle cases.
        Dim _y1 = If(cad.InvertOrigin, y2, y1)
        Dim _y2 = If(cad.InvertOrigin, y1, y2)
        ' A zero x2 or y2 means there is no rectangle, and the text is placed from the point (x1,
        ' _y1) instead of being fitted.
        If x2 = 0 OrElse y2 = 0 Then
            If Text.Contains(Environment.NewLine) Then

                Dim y As Single = _y1
                Dim vt = Text.Split({Environment.NewLine}, StringSplitOptions.None)
                For Each txt As String In vt
                    Dim r As GCadText = cad.dwPrint(txt, x1, y, f.Size, 0, ColorTranslator.FromOle(Col))
                    With r

                        ' Lowering the insert point by the line height makes the given y act as
                        ' the top edge of the line.
                        .InsertPoint.y -= cad.TextHeight(txt, f.Size)
                        ' Only the last printed line is kept, so that is the object returned.
                        t = r
                        y += cad.TextHeight(txt, f.Size) * If(cad.InvertOrigin, 1, -1)
                    End With
                Next

            Else
                Dim r As GCadText = cad.dwPrint(Text, x1, _y1, f.Size, 0, ColorTranslator.FromOle(Col))
                With r

                    .InsertPoint.y -= cad.TextHeight(Text, f.Size)
                    t = r
                End With
            End If
        Else

            t = cad.dwPrintToRect(Text, x1, _y1, x2, _y2, f, ColorTranslator.FromOle(Col), 0)
        End If

        If Align <> 0 Then
            Stop
        End If
        If Angle Then
            Stop
        End If
        Return t
    End Function

    Public Function PrintVB(t As String) As GCadText
        ' Blank text draws nothing but still advances CurrentY by the height of "A", so empty
        ' lines keep their spacing.
        If String.IsNullOrWhiteSpace(t) Then
            CurrentY += GetCad.TextHeight("A", FontSize)
            Return New GCadText()
        End If

        Dim txt As GCadText = GetCad.dwPrint(t, CurrentX, CurrentY, FontSize, 0, ColorTranslator.FromOle(ForeColor))
        With txt

            .Font = New Font(FontName, FontSize, FontStyle)
            ' Only with the normal origin is the text lowered by its height; with an inverted
            ' origin the insert point stays at CurrentY.
            If Not GetCad.InvertOrigin Then
                .InsertPoint.y -= GetCad.TextHeight(t, FontSize)
            End If

            CurrentY += GetCad.TextHeight(t, FontSize)

        End With
        Return txt
    End Function

    ''' <remarks>non impersonato su tutti i canvas variazié inserimento riferimento canvas size m px2mt etc..</remarks>
    Public Function PrintVD(ByRef Text As String, ByRef x As Single, ByRef y As Single, height As Single,
                         ByRef Angle As Single, ByRef Col As Integer,
            Optional VerJustify As VdConstVerJust = VdConstVerJust.VdTextVerTop,
            Optional ByVal HorJustify As VdConstHorJust = VdConstHorJust.VdTextHorLeft) As Objects.GCadText

        Dim t As GCadText
        ' Unlike PrintVB this uses explicit position, height and angle, ignores the shared font
        ' state and leaves CurrentX and CurrentY unchanged; justification is applied after the
        ' object exists.
        t = GetCad.dwPrint(Text, x, y, height, Angle, ColorTranslator.FromOle(Col))
        Module_Utilities.VerJustify(t, VerJustify)
        Module_Utilities.HorJustify(t, HorJustify)
        Return t
    End Function

    Public Function TextHeight(x As String) As Single
        ' Measured with FontSize alone; FontName and FontStyle do not affect the result.
        Return GetCad().TextHeight(x, FontSize)
    End Function

    Public Function TextWidth(x As String) As Single
        Return GetCad().TextWidth(x, FontSize)
    End Function

    Public Function dwRect(x1 As Single, y1 As Single, x2 As Single, y2 As Single, ByRef ColB As Integer,
            ColFill As Integer,
            Optional ByRef filetexture As String = "",
            Optional ByRef Angle As Single = 0) As GCadPoligon

        Dim cad = GetCad()

        ' An OLE fill of 0 (black) is replaced by white, so a black fill cannot be requested.
        If ColFill = 0 Then
            ColFill = ColorTranslator.ToOle(Color.White)
        End If

        ' Corners go (x1,y1), (x2,y1), (x2,y2), (x1,y2), giving an axis-aligned rectangle whatever
        ' the order of the coordinates.
        Dim a = cad.dwPolyGon(New Double() {x1, x2, x2, x1}, New Double() {y1, y1, y2, y2}, 4,
                              ColorTranslator.FromOle(ColB),
                              ColorTranslator.FromOle(ColFill))
        ' The texture replaces the fill color only when the path names an existing file.
        If Not String.IsNullOrWhiteSpace(filetexture) AndAlso IO.File.Exists(filetexture) Then
            a.FillTexture = filetexture
            a.FillMode = ClassEnum.EnumFill.Bitmap
        End If

        If Angle Then
            System.Diagnostics.Debugger.Break()
        End If
        Return a
    End Function

    ''' <remarks>non impersonato su tutti i canvas variazié inserimento riferimento canvas size m px2mt etc..</remarks>
    Public Function dwImage(ByRef bmp As Bitmap, ByRef x As Single, ByRef y As Single, ByRef W As Single,
                            Optional Display As VdConstImg = VdConstImg.VdImageShowImage) As GCadPool
        Dim cad = GetCad()

        ' Height follows the bitmap's aspect ratio: a 400x200 bitmap at W 50 gives h 25.
        Dim h As Single = W * bmp.Height / bmp.Width
        Dim pic As GCadPool = cad.dwPicture(x, y, bmp, W, h)

        pic.Stretch = 1
        Return pic

    End Function


    Public Function dwImage(ByRef FileName As String, ByRef x As Single, ByRef y As Single, ByRef W As Single, ByRef H As Single, Optional Stretch As Integer = 1) As GCadPool
        Return GetCad().dwPicture(x, y, FileName, W, H, Stretch)
    End Function

    Public Sub Zoom(ByRef C As String, Optional x1 As Double = 0, Optional y1 As Double = 0, Optional x2 As Double = 0, Optional y2 As Double = 0)

        ' "ZoomWindow", "All" and "E" all zoom to extents, "Window" toggles rectangle-zoom mode,
        ' and "D" redraws without changing the zoom.
        Select Case C
            Case "ZoomIn"
                Me.cadCanvas.ZoomIn()

            Case "ZoomOut"
                Me.cadCanvas.ZoomOut()
            Case "ZoomWindow"
                Me.cadCanvas.ZoomAll()

            Case "Last"
                Me.cadCanvas.ZoomLast()
            Case "All"
                Me.cadCanvas.ZoomAll()
            Case "D"
                Me.cadCanvas.ActiveDocument.DrawAll()
            Case "Window"
                Me.cadCanvas.ZoomRWindow = Not Me.cadCanvas.ZoomRWindow
            Case "E"
                Me.cadCanvas.ZoomAll()
            Case Else
                Stop
        End Select
    End Sub

    Public Sub PrintPreview(activefile As String)
        Dim cad As DirectCAD = GetCad()
        ' Settings use meters as drawing units and a centered drawing, with the printer taken from
        ' MDIFORM1.Stampante.
        Dim settings As New GCadPrint.GCadPrintSettings(Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage,
                                                        PrintValues.DrawMeasureUnits.Meters, 1, 100,
                                                        PrintValues.DrawingPosition.Center, 1, 1)
        settings.PrintDoc.PrinterSettings = MDIFORM1.Stampante
        Dim f As New GCadPrint(cad, settings)
        ' The Finally disposes the preview form even when ShowDialog throws.
        Try
            f.ShowDialog()
        Finally
            f?.Dispose()
        End Try
    End Sub


    Public Sub Copy()

        If cadCanvas Is Nothing Then
            Return
        End If

        Using n As New System.Windows.Forms.NotifyIcon
            ' The clipboard is cleared before a 1920x1080 capture of the current view is placed on
            ' it; a notification follows.
            Clipboard.Clear()
            SafeSetImageToClipboard(cadCanvas.GetBitmapCurrentView(1920, 1080))
            Notify(GetProductName(), My.Forms.MDIFORM1.Icon, "Copy to clipboard task")
        End Using
    End Sub

    Public Sub ExportGraphic(ActiveFile As String)
        Dim c As DirectCAD = GetCad()

        ' Export is handed to the document's own DXF routine with an empty string; ActiveFile is
        ' not passed on.
        c.DXFExportGUI("")

    End Sub
    Public Sub ExportImage(Optional ByRef file_name As String = "")
        If cadCanvas Is Nothing Then
            Return
        End If

        Using n As New System.Windows.Forms.NotifyIcon

            Try
                ' Captures a 1358x1920 portrait view as JPEG; exceptions from capture or saving
                ' are caught here and do not reach the caller.
                Using bmp As Bitmap = cadCanvas.GetBitmapCurrentView(1358, 1920)
                    bmp.Save(file_name, Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            Catch ex As Exception
            End Try
        End Using
    End Sub


    Public Sub DwZoomAll()

        cadCanvas.ZoomAll()

    End Sub

    Friend Sub Pan()
        cadCanvas.Pan(True)
    End Sub

    ''' <summary>Writes the current view as one A4 page of a PDF (PDFsharp); without a name a dialog asks for it.</summary>
    Friend Sub Pdf(Optional file_name As String = "")
        If file_name = "" Then
            Using d As New SaveFileDialog With {.DefaultExt = "pdf", .Filter = "PDF|*.pdf"}
                If d.ShowDialog() <> DialogResult.OK Then Return
                file_name = d.FileName
            End Using
        End If
        ' The view is encoded as PNG into memory, then read back as a PDF image; 1920/1358 is
        ' about 1.414, the A4 height-to-width ratio, so stretching to the full page keeps
        ' proportions.
        Using ms As New IO.MemoryStream(), doc As New PdfSharp.Pdf.PdfDocument()
            cadCanvas.GetBitmapCurrentView(1358, 1920).Save(ms, Imaging.ImageFormat.Png)
            Dim pg = doc.AddPage()
            Using g = PdfSharp.Drawing.XGraphics.FromPdfPage(pg), img = PdfSharp.Drawing.XImage.FromStream(ms)
                g.DrawImage(img, 0, 0, pg.Width.Point, pg.Height.Point)
            End Using
            doc.Save(file_name)
        End Using
    End Sub

    Friend Shared Sub SetLayout(v As String)

    End Sub

    Friend Sub PdfAll()
        Stop
    End Sub

End Class
