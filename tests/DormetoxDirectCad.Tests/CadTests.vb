Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Dormeto.xDirectCad
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects
Imports Xunit

Public Class CadTests
    ' A 200x200 canvas showing world 0..100 on both axes, as 001 sets one up.
    Private Shared Function NewCanvas(Optional licence As String = "") As Canvas
        Dim c As New Canvas With {.Size = New Size(200, 200), .License = licence}
        c.ActiveDocument.SetAsDefaultCad()
        c.ActiveDocument.SetBoxWindow(0, 0, 100, 100)
        Return c
    End Function

    ' The licence check shows a message box and throws; a timer closes the box.
    Private Shared Function Refused(act As Action) As Exception
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).ToList().ForEach(Sub(f) f.Close())
            t.Start()
            Return Record.Exception(act)
        End Using
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        Dim f = o.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(f IsNot Nothing, f.GetValue(o), o.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o))
    End Function

    Private Shared Function View(d As DirectCAD) As RectangleF
        Dim x0, y0, x1, y1 As Double
        d.GetCurrentView(x0, y0, x1, y1)
        Return RectangleF.FromLTRB(CSng(Math.Round(x0, 3)), CSng(Math.Round(y0, 3)), CSng(Math.Round(x1, 3)), CSng(Math.Round(y1, 3)))
    End Function

    ' The colour on the document buffer at a world point.
    Private Shared Function Pixel(d As DirectCAD, x As Double, y As Double) As Integer
        Return d.DrawBuffer.GetPixel(CInt(d.xToPix(x)), CInt(d.yToPix(y))).ToArgb()
    End Function

    <Fact>
    Public Sub DrawsEveryObjectKind()
        Dim d = NewCanvas().ActiveDocument
        d.dwLine(0, 50, 100, 50, Color.Red)
        d.dwCircle(50, 50, 20, Color.Blue, Color.Transparent)
        d.dwArc(50, 50, 30, 0, 90, Color.Green)
        d.dwPolyGon({10.0, 20, 30}, {10.0, 30, 10}, 3, Color.Black, Color.Yellow)
        d.dwPolyLine({60.0, 70, 80}, {10.0, 30, 10}, 3, Color.Black)
        d.dwPoint(5, 5, Color.Red, 2)
        d.dwRect(60, 60, 90, 90, Color.Black, Color.Orange)
        d.dwPrint("abc", 10, 80, 5, 0, Color.Black)
        d.dwPrintToRect("abc", 10, 95, 40, 85, New Font("Arial", 8), Color.Black)
        d.dwDim(10, 40, 40, 40, EnumQuoteType.EAligned, 5, 3, Color.Black)
        d.dwArrow(0, 0, 20, 20, 1, 3, Color.Black)
        d.dwPicture(70, 20, New Bitmap(10, 10), 10, 10)
        Assert.Equal(12, d.GetObjectList.Count)
        ' DrawObjects after its licence check: every object draws itself on the document buffer.
        d.GetObjectList.ForEach(Sub(o) o.Draw())
        Assert.Equal(Color.Red.ToArgb(), Pixel(d, 10, 50))
        Assert.Equal(Color.Blue.ToArgb(), Pixel(d, 50, 70))
        Assert.Equal(Color.Yellow.ToArgb(), Pixel(d, 20, 15))
        Assert.Equal(Color.Orange.ToArgb(), Pixel(d, 75, 75))
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesTheDrawing()
        Dim c = NewCanvas("not a licence")
        c.ActiveDocument.dwLine(0, 0, 10, 10, Color.Red)
        Assert.NotNull(Refused(Sub() c.ActiveDocument.DrawAll()))
        Assert.NotNull(Refused(Sub() c.GetBitmapCurrentView(50, 40)))
    End Sub

    <Fact>
    Public Sub ZoomAndPan()
        Dim c = NewCanvas("not a licence")
        Dim d = c.ActiveDocument
        c.ZoomIn()
        Assert.Equal(New RectangleF(10, 10, 80, 80), View(d))
        c.ZoomOut() ' 20 px at the new scale of 2.5 px a unit
        Assert.Equal(New RectangleF(2, 2, 96, 96), View(d))
        c.ZoomLast()
        Assert.Equal(New RectangleF(10, 10, 80, 80), View(d))
        c.ZoomNext()
        Assert.Equal(New RectangleF(2, 2, 96, 96), View(d))
        d.ZoomWindow(20, 30, 40, 50)
        Assert.Equal(New RectangleF(20, 30, 20, 20), View(d))
        d.DinamicPAN(100, 100, 50, 100) ' drag 50 px = 5 units to the left
        Assert.Equal(New RectangleF(25, 30, 20, 20), View(d))
        ' Zoom all fits the objects with a 1/40 margin, then the licence check refuses the redraw.
        d.dwLine(0, 0, 400, 400, Color.Red)
        Assert.NotNull(Refused(Sub() c.ZoomAll()))
        Assert.Equal(New RectangleF(-10, -10, 420, 420), View(d))
    End Sub

    <Fact>
    Public Sub PixelToWorld()
        Dim d = NewCanvas().ActiveDocument
        Assert.Equal(New PointF(0, 100), d.XYPixToRealPointF(0, 0))
        Assert.Equal(New PointF(25, 75), d.XYPixToRealPointF(50, 50))
        Assert.Equal(150.0F, d.yToPix(25))
    End Sub

    <Fact>
    Public Sub BitmapOfCurrentView()
        Dim c = NewCanvas()
        Dim before = View(c.ActiveDocument)
        Dim b = c.GetBitmapCurrentView(64, 48)
        Assert.Equal(New Size(64, 48), b.Size)
        Assert.Equal(before, View(c.ActiveDocument))
        Assert.Throws(Of ArgumentException)(Sub() c.GetBitmapCurrentView(-1, 5))
    End Sub

    <Fact>
    Public Sub DxfWrittenAndReadBack()
        Dim d = NewCanvas().ActiveDocument
        d.dwLine(1, 2, 3, 4, Color.Red)
        d.dwCircle(5, 6, 7, Color.Blue, Color.Transparent)
        d.dwPolyLine({0.0, 10, 10}, {0.0, 0, 10}, 3, Color.Black)
        d.dwPoint(8, 9, Color.Black, 1)
        d.dwArc(0, 0, 5, 0, 90, Color.Black)
        Dim f = Path.GetTempFileName() & ".dxf"
        Assert.Equal(f, d.DXFExportGUI(f))
        Dim back = New DXFManager().LeggiDXF(f)
        ' Arcs are written but not read back.
        Assert.Equal({EnumObjectType.ELine, EnumObjectType.ECircle, EnumObjectType.EPolygon, EnumObjectType.EPoint}, back.Select(Function(o) o.Type).ToArray())
        Dim l = CType(back(0), GCadLine)
        Assert.Equal({1.0F, 2, 3, 4}, {l.StartPoint.X, l.StartPoint.Y, l.EndPoint.X, l.EndPoint.Y})
        Assert.Equal(Color.Red.ToArgb(), l.Colore.ToArgb())
        Assert.Equal(7.0F, CType(back(1), GCadCircle).Radius)
        Assert.Equal(3, CType(back(2), GCadPoligon).Vertici.Length)
        ' Mirrored on export: Y changes sign.
        d.InvertOrigin = True
        d.DXFExportGUI(f)
        Assert.Equal(-2.0F, CType(New DXFManager().LeggiDXF(f)(0), GCadLine).StartPoint.Y)
    End Sub

    <Fact>
    Public Sub DxfTextKeepsItsAlignment()
        Dim f = Path.GetTempFileName()
        Dim x As New DXF
        x.OpenForOutput(f)
        x.WriteText(10, 20, "abc", 5, 0, GCadText.HEnumAlign.Center, GCadText.VEnumAlign.Top)
        x.CloseFile()
        Dim lines = File.ReadAllLines(f)
        Assert.Equal({"72", "1", "73", "3", "11", "10", "21", "20"}, lines.Skip(Array.IndexOf(lines, "72")).Take(8))
    End Sub

    <Fact>
    Public Sub OldDxfGoesToTheTextParser()
        Dim f = Path.GetTempFileName()
        Dim doc As New netDxf.DxfDocument(netDxf.Header.DxfVersion.AutoCad12)
        doc.Entities.Add(New netDxf.Entities.Line(New netDxf.Vector2(0, 0), New netDxf.Vector2(1, 1)))
        doc.Save(f)
        ' Its group-code markers are hidden strings (empty here), so no entity is recognised.
        Assert.Empty(New DXFManager().LeggiDXF(f))
        Assert.Empty(New DXFManager().CaricaDXF(f))
    End Sub

    <Fact>
    Public Sub PrintPageRanges()
        Dim d = NewCanvas().ActiveDocument
        Dim pages = Enumerable.Range(0, 10).Select(Function(i) New List(Of GCadObjBase)).ToList()
        Dim p As New GCadPrint(d, pages)
        Dim box = CType(Member(p, "TB_Multipage"), TextBox)
        box.Text = "1,3,5-9"
        Assert.Equal(Of Short)({0, 2, 4, 5, 6, 7, 8}, CType(Member(p, "queueMulti"), Queue(Of Short)))
        Assert.Equal(SystemColors.Window, box.BackColor)
        box.Text = "9-7"
        Assert.Equal(Of Short)({8, 7, 6}, CType(Member(p, "queueMulti"), Queue(Of Short)))
        For Each bad In {"2-11", "0", "1,,2", "x"}
            box.Text = bad
            Assert.Equal(Color.Tomato, box.BackColor)
        Next
    End Sub

    <Fact>
    Public Sub PrintFormSpeaksTheSettingsLanguage()
        Dim d = NewCanvas().ActiveDocument
        Dim pages = New List(Of List(Of GCadObjBase)) From {New List(Of GCadObjBase)}
        Assert.Equal("Print", New GCadPrint(d, pages, New GCadPrint.GCadPrintSettings("en", PrintValues.DrawMeasureUnits.METERS)).Text)
        Assert.Equal("Stampa", New GCadPrint(d, pages, New GCadPrint.GCadPrintSettings("IT", PrintValues.DrawMeasureUnits.METERS)).Text)
    End Sub

    <Fact>
    Public Sub PrintPositionListSetsWhatItsEntriesSay()
        Dim d = NewCanvas().ActiveDocument
        Dim s As New GCadPrint.GCadPrintSettings("en", PrintValues.DrawMeasureUnits.METERS)
        Using p As New GCadPrint(d, New List(Of List(Of GCadObjBase)) From {New List(Of GCadObjBase)}, s)
            CType(p, Form).Show()
            Dim cb = CType(Member(p, "CB_Position"), ComboBox)
            Assert.Equal("Centered", cb.Text) ' the settings' default, CENTER
            cb.SelectedItem = "Standard"
            Assert.Equal(PrintValues.DrawingPosition.STANDARD, s.DrawPositioning)
        End Using
    End Sub

    <Fact>
    Public Sub ObjectsInfoListsAndShowsProperties()
        Dim d = NewCanvas().ActiveDocument
        d.dwCircle(5, 5, 20, Color.Blue, Color.Transparent)
        d.dwLine(0, 0, 1, 1, Color.Red)
        ' The fill list reads a Textures folder in the working directory.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cad", "Textures")).Parent.FullName
        Using f As New ObjectsInfo With {.Objects = d.GetObjectList}
            f.Show()
            Dim tree = CType(f.Controls.Find("ObjectTree", True)(0), TreeView)
            Dim lines = tree.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Line")
            Assert.Equal(1, lines.Nodes.Count)
            tree.SelectedNode = lines.Nodes(0)
            Dim texts = f.Controls.Find("pnlProperties", True)(0).Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control)).OfType(Of TextBox)
            Assert.Contains("1", texts.Select(Function(t) t.Text)) ' its index in the list
        End Using
    End Sub

    <Fact>
    Public Sub HatchFromPatFile()
        Dim d = NewCanvas().ActiveDocument
        Dim pat = Path.GetTempFileName()
        File.WriteAllText(pat, "*ANSI31, iron" & vbLf & "45, 0,0, 0,3.175" & vbLf)
        d.dwHatchRect(pat, False, 20, 20, 80, 80, 1, 0, Color.Red, Color.Transparent)
        d.GetObjectList.ForEach(Sub(o) o.Draw())
        Assert.NotEqual(0, d.DrawBuffer.GetPixel(100, 100).ToArgb())
        Assert.Throws(Of ArgumentException)(Sub() HatchPattern.PatternFromFile(pat & ".missing"))
    End Sub

    <Fact>
    Public Sub MovingSelectedTextShiftsIt()
        Dim d = NewCanvas().ActiveDocument
        Dim t = d.dwPrint("abc", 10, 80, 5, 0, Color.Black)
        t.ShowGrips = True
        d.Traslate(5, -5)
        Assert.Equal({15.0F, 75.0F}, {t.InsertPoint.X, t.InsertPoint.Y})
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesTheSelection()
        Dim c = NewCanvas()
        c.ActiveDocument.dwLine(0, 0, 10, 10, Color.Red).ShowGrips = True
        c.ActiveDocument.dwLine(0, 10, 10, 0, Color.Red)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {New KeyEventArgs(Keys.Delete)})
        Assert.Equal(1, c.ActiveDocument.GetObjectList.Count)
    End Sub

    <Fact>
    Public Sub MovingACopiedArrowLeavesTheOriginal()
        Dim d = NewCanvas().ActiveDocument
        Dim a = d.dwArrow(0, 0, 20, 20, 1, 3, Color.Black)
        Dim e = NewCanvas().ActiveDocument
        e.ImportObjects(d.GetObjectList)
        e.GetObjectList(0).ShowGrips = True
        e.Traslate(5, 5)
        Assert.Equal(New RectangleF(5, 5, 20, 20), e.GetObjectList(0).Rectangle())
        Assert.Equal(New RectangleF(0, 0, 20, 20), a.Rectangle())
    End Sub

    <Fact>
    Public Sub ArcInLowerLeftQuarterIsPicked()
        Dim d = NewCanvas().ActiveDocument
        Dim a = d.dwArc(50, 50, 30, 180, 270, Color.Black)
        ' The arc's midpoint, at 225 degrees from the centre.
        Dim x = 50 - 30 * Math.Sqrt(0.5), y = 50 - 30 * Math.Sqrt(0.5)
        Assert.Same(a, d.GetEntityFromPoint(CInt(d.xToPix(x)), CInt(d.yToPix(y))))
    End Sub

    <Fact>
    Public Sub HatchRectKeepsItsBorderColour()
        Dim d = NewCanvas().ActiveDocument
        Dim pat = Path.GetTempFileName()
        File.WriteAllText(pat, "*ANSI31, iron" & vbLf & "45, 0,0, 0,3.175" & vbLf)
        Dim r = d.dwHatchRect(pat, False, 20, 20, 80, 80, 1, 0, Color.Red, Color.Transparent)
        Assert.Equal(Color.Red.ToArgb(), r.BorderColor.ToArgb())
    End Sub

    <Fact>
    Public Sub LineBoundsLeaveItsDirection()
        Dim d = NewCanvas().ActiveDocument
        Dim l = d.dwLine(80, 10, 20, 30, Color.Red)
        Assert.Equal(New RectangleF(20, 10, 60, 20), l.Rectangle())
        Assert.Equal({80.0F, 10, 20, 30}, {l.StartPoint.X, l.StartPoint.Y, l.EndPoint.X, l.EndPoint.Y})
    End Sub

    <Fact>
    Public Sub BezierBoundsLeaveItsPoints()
        Dim d = NewCanvas().ActiveDocument
        Dim b = d.AddBezier(80, 10, 60, 40, 40, 40, 20, 30, Color.Red)
        Assert.Equal(New RectangleF(20, 10, 60, 20), b.Rectangle())
        Assert.Equal({80.0F, 10, 20, 30}, {b.P0.X, b.P0.Y, b.P3.X, b.P3.Y})
    End Sub

    <Fact>
    Public Sub EditingACopiedBezierLeavesTheOriginal()
        Dim d = NewCanvas().ActiveDocument
        Dim b = d.AddBezier(80, 10, 60, 40, 40, 40, 20, 30, Color.Red)
        Dim e = NewCanvas().ActiveDocument
        e.ImportObjects(d.GetObjectList)
        CType(e.GetObjectList(0), GCadBezier).P3.X = 0
        Assert.Equal(20.0F, b.P3.X)
    End Sub

    <Fact>
    Public Sub LineDrawsBetweenItsEndsAndGuideLineAcross()
        Dim d = NewCanvas().ActiveDocument
        d.dwLine(40, 50, 60, 50, Color.Red)
        d.dwLine(40, 20, 60, 20, Color.Blue).Tag = "linea con infinito" ' as the guide line tool tags it
        d.GetObjectList.ForEach(Sub(o) o.Draw())
        Assert.Equal(Color.Red.ToArgb(), Pixel(d, 50, 50))
        Assert.NotEqual(Color.Red.ToArgb(), Pixel(d, 10, 50))
        Assert.Equal(Color.Blue.ToArgb(), Pixel(d, 10, 20))
    End Sub

    <Fact>
    Public Sub PointOfDefaultWidthIsDrawnAtOnce()
        Dim d = NewCanvas().ActiveDocument
        d.dwPoint(50, 50, Color.Red, 0)
        d.GetObjectList.ForEach(Sub(o) o.Draw())
        Assert.Equal(Color.Red.ToArgb(), Pixel(d, 50, 50))
    End Sub

    <Fact>
    Public Sub PictureFitsAndCentresInAWideBox()
        Dim d = NewCanvas().ActiveDocument
        Dim b As New Bitmap(40, 30)
        Using g = Graphics.FromImage(b)
            g.Clear(Color.Red)
        End Using
        d.dwPicture(0, 25, b, 100, 50, 6) ' a 2:1 box, a 4:3 picture: fitted to the height
        d.GetObjectList.ForEach(Sub(o) o.Draw())
        Assert.Equal(Color.Red.ToArgb(), Pixel(d, 50, 50))
        Assert.NotEqual(Color.Red.ToArgb(), Pixel(d, 5, 50))
    End Sub
End Class
