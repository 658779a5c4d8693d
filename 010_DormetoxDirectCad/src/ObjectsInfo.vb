' Builds a browsable tree of the drawing objects in Objects and, when a node is picked, fills
' pnlProperties with read-only views of that object's properties. The load handler sizes the
' control buffers and files each object under a category node, storing its list position in the
' node's Tag. Selecting a node disposes the previous property rows and calls LoadProperties, which
' creates fresh controls for every buffer slot. The Set* and Add* helpers then fill numbered slots
' and return the last slot used. Visible panels are finally added to pnlProperties in slot order.
Imports System.Drawing.Drawing2D
Imports Dormeto.xDirectCad.DormeToCad.Objects
Imports Dormeto.xDirectCad.DormeToCad.Objects.ClassEnum
Imports System.IO

''' <summary>
''' Each helper writes the label, text box, button, combo box or check box at a given slot index
''' into the panel at the same or another index, so one slot number ties a row's controls together.
''' </summary>
Public Class ObjectsInfo
    Dim panels(20) As Panel
    Dim labels(20) As Label
    Dim buttons(20) As Button
    Dim Texts(20) As TextBox
    Dim DD(20) As ComboBox
    Dim CheckBoxes(20) As CheckBox
    ''' <summary>
    ''' Highest usable slot index for every control array; starts at 250 and is only ever raised by
    ''' LoadProperties, never lowered.
    ''' </summary>
    Dim BufferSize As Integer = 250

    Public canvas As Canvas
    Public Objects As List(Of GCadObjBase)
    ' Grows every control array to indices 0..BufferSize.
    Private Sub SizeBuffers()
        ReDim panels(BufferSize)
        ReDim labels(BufferSize)
        ReDim buttons(BufferSize)
        ReDim Me.Texts(BufferSize)
        ReDim DD(BufferSize)
        ReDim CheckBoxes(BufferSize)
    End Sub

    ''' <summary>
    ''' Objects must be assigned before the form loads. SizeBuffers grows every control array to indices
    ''' 0..BufferSize, which is 251 slots.
    ''' </summary>
    Private Sub ObjectsInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SizeBuffers()

        ObjectTree.Nodes.Add("All")
        Dim Points = ObjectTree.Nodes.Add("Point")
        Dim Circles = ObjectTree.Nodes.Add("Circle")
        Dim Arcs = ObjectTree.Nodes.Add("Arc")
        Dim Lines = ObjectTree.Nodes.Add("Line")
        Dim Polylines = ObjectTree.Nodes.Add("PolyLine")
        Dim Beziers = ObjectTree.Nodes.Add("Bezier")
        Dim Polygons = ObjectTree.Nodes.Add("Polygon")
        Dim rectangles = ObjectTree.Nodes.Add("Rectangle")
        Dim images = ObjectTree.Nodes.Add("Image")
        Dim Dims3 = ObjectTree.Nodes.Add("Dimension (linear)")
        Dim Dims2 = ObjectTree.Nodes.Add("Dimension (aligned)")
        ' Inside this handler, Texts is this local tree node and hides the TextBox array field of
        ' the same name.
        Dim Texts = ObjectTree.Nodes.Add("Text")

        ' Each leaf's Tag holds its position i in Objects; ObjectTree_AfterSelect turns it back
        ' into a list index, so Objects must not be reordered while the form is open. Category
        ' nodes, including "All", get no Tag, and an object type with no Case here, such as
        ' EArrow, gets no node.
        For i As Integer = 0 To Objects.Count - 1
            Dim obj = Objects.Item(i)
            Select Case obj.Type
                Case EnumObjectType.EArc
                    Dim sub1 = Arcs.Nodes.Add(obj.ID)
                    sub1.Tag = i
                Case EnumObjectType.ECircle
                    Dim sub1 = Circles.Nodes.Add(obj.ID)
                    sub1.Tag = i
                Case EnumObjectType.EDim
                    Dim go1 = CType(obj, GCadDim)
                    ' Only aligned dimensions go under "Dimension (aligned)"; every other quote
                    ' type is filed as linear.
                    If go1.QuoteType = EnumQuoteType.EAligned Then
                        Dim sub2 = Dims2.Nodes.Add(obj.ID & "-" & go1.Text)
                        sub2.Tag = i
                    Else
                        Dim sub3 = Dims3.Nodes.Add(obj.ID & "-" & go1.Text)
                        sub3.Tag = i
                    End If

                Case EnumObjectType.EImage
                    Dim sub1 = images.Nodes.Add(obj.ID)
                    sub1.Tag = i
                Case EnumObjectType.ELine
                    Dim sub1 = Lines.Nodes.Add(obj.ID)
                    sub1.Tag = i
                Case EnumObjectType.EPoint
                    Dim sub1 = Points.Nodes.Add(obj.ID)
                    sub1.Tag = i
                Case EnumObjectType.EPolygon
                    Dim go = CType(obj, GCadPoligon)
                    ' A polygon flagged both as polyline and as Bezier appears under both nodes;
                    ' one with neither flag goes under "Polygon".
                    If go.IsPolyLine Then
                        Dim sub1 = Polylines.Nodes.Add(obj.ID)
                        sub1.Tag = i
                    End If
                    If go.IsBezier Then
                        Dim sub1 = Beziers.Nodes.Add(obj.ID)
                        sub1.Tag = i
                    End If

                    If Not (go.IsPolyLine OrElse go.IsBezier) Then
                        Dim sub1 = Polygons.Nodes.Add(obj.ID)
                        sub1.Tag = i
                    End If
                Case EnumObjectType.ERectangle
                    Dim sub1 = rectangles.Nodes.Add(obj.ID)
                    sub1.Tag = i
                Case EnumObjectType.EText
                    Dim go1 = CType(obj, GCadText)
                    Dim sub3 = Texts.Nodes.Add(obj.ID & "-" & go1.Text)
                    sub3.Tag = i

            End Select



        Next

    End Sub

    ''' <summary>
    ''' Rebuilds every row for one object; idx is shown as the object's list position. Rows 0 to 5
    ''' are fixed, type-specific rows start at k = 6, and the Cancel and OK buttons always take the
    ''' last buffer slots.
    ''' </summary>
    Public Sub LoadProperties(obj As GCadObjBase, idx As Integer)
        Dim i As Integer = 0, j As Integer, k As Integer

        Dim nVert As Integer = 0
        If obj.Type = EnumObjectType.EPolygon Then nVert = CType(obj, GCadPoligon).Vertex.Length
        If obj.Type = EnumObjectType.EText Then nVert = CType(obj, GCadText).Vertex.Length
        ' Each vertex row takes two slots (AddPropVert returns i + 2), so the buffer must hold 250
        ' plus twice the vertex count; e.g. 200 vertices raise BufferSize to 650 and reallocate
        ' all arrays.
        If 250 + 2 * nVert > BufferSize Then
            BufferSize = 250 + 2 * nVert
            SizeBuffers()
        End If

        ' New controls are created for every slot on each call, and each starts hidden; only rows
        ' a helper touches become visible and are later added to pnlProperties.
        For i = 0 To BufferSize
            panels(i) = New Panel
            panels(i).Visible = False
            panels(i).Left = 0
            panels(i).Width = pnlProperties.Width
            panels(i).Height = 20

            DD(i) = New ComboBox
            DD(i).Visible = False
            labels(i) = New Label
            labels(i).Visible = False
            buttons(i) = New Button
            buttons(i).Visible = False
            Texts(i) = New TextBox
            Texts(i).Visible = False
            CheckBoxes(i) = New CheckBox
            CheckBoxes(i).Visible = False
        Next

        Dim k1 As Integer

        SetText(0, "Id", obj.ID, False, 0)
        SetText(1, "Index", idx, False, 0)

        ' The check box uses slot 1 and so shares panel 1 with the Index row, shifted right to x =
        ' 250; the Layer color check box does the same on the Layer row.
        SetCheckBox(1, "Show Grips", obj.ShowGrips)
        CheckBoxes(1).Left = 250

        SetText(2, "Nome", obj.Name, True, 150)
        SetText(3, "Tag", obj.Tag, True, 0)
        SetText(4, "Layer", obj.LayerName, True, 0)

        SetCheckBox(4, "Layer color", obj.ColorByLayer)
        CheckBoxes(4).Left = 250

        Dim rect As RectangleF = obj.Rectangle()

        ' SetLabel returns 5, so type-specific rows begin at k = 6.
        k = SetLabel(5, "Rectangle/BoundingBox: (" & rect.X & "," & rect.Y & ") Width=" & rect.Width & " Height=" & rect.Height) + 1

        Select Case obj.Type
            Case EnumObjectType.ECircle
                Dim go = CType(obj, GCadCircle)
                ' Worked trace: AddPropVert(6) fills slots 7 and 8 and returns 8, so k becomes 9;
                ' Radius then uses slot 9 and k becomes 10 before the fill rows.
                k = AddPropVert(k, go.Center, "Center") + 1
                k = SetText(k, "Radius", go.Radius) + 1
                k = AddFillProperty(go, k) + 1
            Case EnumObjectType.EDim
                Dim go = CType(obj, GCadDim)
                k = AddPropVert(k, go.FirstPoint, "P0") + 1
                k = AddPropVert(k, go.SecondPoint, "P1") + 1
                k = AddPropVert(k, go.ReferencePoint, "P2") + 1
                k = SetText(k, "Text", go.Text) + 1
                Texts(k - 1).Width = 150
                Dim coll As New Collection
                coll.Add(EnumQuoteType.EAligned.ToString)
                coll.Add(EnumQuoteType.ELinear.ToString)
                coll.Add(EnumQuoteType.EPoint.ToString)
                coll.Add(EnumQuoteType.EArc.ToString)
                coll.Add(EnumQuoteType.EDiameter.ToString)
                coll.Add(EnumQuoteType.EAngle.ToString)
                k = SetDropDown(k, "QType", coll, go.QuoteType.ToString) + 1

                k = SetText(k, "Width", go.Width, True) + 1
                k = SetButtonColor(k, k, "Color", go.Color) + 1
                ' k0 fixes one panel so the LineType text box and the Vector font check box, at
                ' slots k0 and k0 + 1, sit on a single row.
                Dim k0 = k
                k = SetText2(k0, k, "LineType", go.LineOffset, True, 0) + 1

                k = SetCheckBox2(k0, k, "Vector font", go.VectorFont) + 1
                CheckBoxes(k - 1).Left = 250

                coll = New Collection
                coll.Add(EnumQuoteSymbol.ENone.ToString)
                coll.Add(EnumQuoteSymbol.EArrow.ToString)
                coll.Add(EnumQuoteSymbol.ECircle.ToString)
                coll.Add(EnumQuoteSymbol.ELine.ToString)
                k = SetDropDown(k, "Symbol", coll, go.SymbolType.ToString) + 1

                coll = New Collection
                coll.Add(EnumSymbolPos.ENone.ToString)
                coll.Add(EnumSymbolPos.EP0.ToString)
                coll.Add(EnumSymbolPos.EP1.ToString)
                coll.Add(EnumSymbolPos.EBoth.ToString)


                k = SetDropDown(k, "SymSel", coll, go.DimSymbolPos.ToString) + 1

                k = SetCheckBox(k, "Hide Text", go.HideText) + 1

                k = SetText(k, "Interline PXL", go.HeightLinesPix) + 1


            Case EnumObjectType.ELine
                Dim go = CType(obj, GCadLine)
                Dim coll As New Collection
                coll.Add(LineCap.AnchorMask.ToString)
                coll.Add(LineCap.ArrowAnchor.ToString)
                coll.Add(LineCap.Custom.ToString)
                coll.Add(LineCap.DiamondAnchor.ToString)
                coll.Add(LineCap.Flat.ToString)
                coll.Add(LineCap.NoAnchor.ToString)
                coll.Add(LineCap.Round.ToString)
                coll.Add(LineCap.RoundAnchor.ToString)
                coll.Add(LineCap.Square.ToString)
                coll.Add(LineCap.SquareAnchor.ToString)
                coll.Add(LineCap.Triangle.ToString)

                k = SetText(k, "LineWidth", go.LineWidth, True) + 1
                k = SetText(k, "DashStyle", go.DashStyle.ToString, True) + 1
                k = SetDropDown(k, "Start Cap", coll, go.StartCap.ToString) + 1
                k = SetDropDown(k, "End Cap", coll, go.EndCap.ToString) + 1
                k = SetText(k, "Line angle", go.LineAngle(), True) + 1
                k = AddPropVert(k, go.StartPoint, "P0") + 1
                k = AddPropVert(k, go.EndPoint, "P1") + 1

                k = SetButtonColor(k, k, "Color", go.Colore) + 1
            Case EnumObjectType.EPoint
                Dim go = CType(obj, GCadPoint)
                Dim coll As New Collection
                coll.Add(GCadPoint.ShapeAspect.Circle.ToString)
                coll.Add(GCadPoint.ShapeAspect.Cross.ToString)
                coll.Add(GCadPoint.ShapeAspect.None.ToString)
                coll.Add(GCadPoint.ShapeAspect.Square.ToString)


                k = SetDropDown(k, "Aspect", coll, go.Aspect.ToString) + 1

                k = SetCheckBox(k, "AsPixel", go.IsWidthPixel) + 1
                k = SetButtonColor(k, k, "Color", go.Color) + 1


            Case EnumObjectType.EPolygon

                Dim go = CType(obj, GCadPoligon)
                Dim v = go.Vertex
                For j = 0 To v.Length - 1
                    ' No + 1 here: each call already advances k by two, and the rows after the
                    ' loop continue from the returned value.
                    k = AddPropVert(k, v(j), "Vertex[" & j)
                Next

                ' The host panel grows 40 pixels per vertex; e.g. 5 vertices give a height of 900.
                pnlProperties.Height = 700 + v.Length * 40
                Dim k0 = k

                ' The Polyline and Bezier check boxes use consecutive slots but both go into panel
                ' k0, at x = 120 and x = 250.
                k = SetCheckBox2(k0, k, "Polyline", go.IsPolyLine) + 1
                CheckBoxes(k - 1).Left = 120
                k = SetCheckBox2(k0, k, "Bezier", go.IsBezier) + 1
                CheckBoxes(k - 1).Left = 250
                k = AddFillProperty(go, k) + 1


            Case EnumObjectType.EText
                Dim go = CType(obj, GCadText)
                k = SetText(k, "Text", go.Text, True, 300) + 1

                k = SetText(k, "Angle", go.Angle, True) + 1
                Dim v = go.Vertex
                For j = 0 To v.Length - 1
                    k = AddPropVert(k, v(j), "Vertex[" & j)
                Next
                k = AddPropVert(k, go.InsertPoint, "InsPoint") + 1
                k = SetButtonColor(k, k, "Color", go.Color) + 1

            Case EnumObjectType.EArc
            Case EnumObjectType.EArrow
            Case EnumObjectType.EImage

        End Select

        ' Cancel uses button slot BufferSize - 1 and OK uses slot BufferSize, both placed in panel
        ' BufferSize - 1. Because panels are added by index, this row comes after every property
        ' row.
        k1 = BufferSize - 1
        k = SetButton(k1, k1, "Cancel", 50) + 1
        k = SetButton(k1, k, "OK", 250) + 1
        panels(k1).Height = 25

        k = 0
        ' Only panels a helper marked visible are attached, in ascending slot order.
        For i = 0 To BufferSize
            If panels(i).Visible Then
                pnlProperties.Controls.Add(panels(i))
            End If
        Next


    End Sub

    ''' <summary>
    ''' Adds the fill-related rows starting at slot i and returns the next free slot. t is
    ''' late-bound and must expose FillType, FillTexture, LinearGradientMode, the fill colours and
    ''' the gradient colours and midpoint.
    ''' </summary>
    Public Function AddFillProperty(t As Object, i As Integer) As Integer
        Dim Coll As New Collection
        Coll.Clear()
        Coll.Add("TEXTURE")
        Coll.Add("HATCH")
        Coll.Add("LINEAR")
        Coll.Add("SOLID")

        ' The path is relative to the current working directory; each file found there becomes a
        ' "tx:" entry in the fill type list. DirectoryInfo.GetFiles throws if the folder does not
        ' exist.
        Dim direct1 As New DirectoryInfo("Textures")
        Dim file1 As FileInfo
        For Each file1 In direct1.GetFiles()

            Coll.Add("tx:" & file1.Name)
        Next


        Dim s1 As String = t.FillType.ToString
        Dim s2 As String
        Dim s3 As String
        ' Translates the object's FillType name into a dropdown entry. A name not matched here
        ' leaves s2 unset, and SetDropDown then selects nothing; s3 is set only in the gradient
        ' case and feeds the gradient mode list below.
        Select Case s1
            Case "HATCHED"
                s2 = "HATCH"
            Case "FILLED"
                s2 = "TEXTURE"
            Case "TX:"
                s2 = "tx:" & t.FillTexture.ToString
            Case "GRADIENT_LINEAR"
                If t.LinearGradientMode = LinearGradientMode.Horizontal Then
                    s2 = "SOLID"
                    s3 = t.LinearGradientMode.ToString
                End If

                If t.LinearGradientMode = LinearGradientMode.Vertical Then
                    s2 = "LINEAR"
                    s3 = t.LinearGradientMode.ToString
                End If

        End Select


        Dim k As Integer = i
        Dim k1 As Integer
        k = SetDropDown(k, "FillType", Coll, s2) + 1
        ' The FillBackColor, FillForeColor and FillBackColor2 rows use slots k1 to k1 + 2 but are
        ' all placed in panel k1, so they share one line; the Left assignments that follow
        ' reposition them.
        k1 = k
        k = SetButtonColor(k1, k, "FillBackColor", t.FillBackColor) + 1
        buttons(k - 1).Left = 120
        k = SetText2(k1, k, "FillForeColor", t.FillForeColor, True) + 1
        labels(k - 1).Left = 150
        Texts(k - 1).Left = 250

        k = SetButtonColor(k1, k, "FillBackColor2", t.FillBackColor2) + 1
        k = SetText(k, "FillTexture", t.FillTexture, False) + 1

        ' The same Collection is emptied and refilled for the gradient mode list.
        Coll.Clear()
        Coll.Add(LinearGradientMode.Horizontal.ToString)
        Coll.Add(LinearGradientMode.Vertical.ToString)
        k = SetDropDown(k, "LinearGradientMode", Coll, s3) + 1
        ' ColorGrad1 and ColorGrad2 share panel k1; the second label and button are moved right to
        ' 250 and 350.
        k1 = k
        k = SetButtonColor(k1, k, "ColorGrad1", t.ColorGrad1) + 1
        k = SetButtonColor(k1, k, "ColorGrad2", t.ColorGrad2) + 1
        labels(k - 1).Left = 250
        buttons(k - 1).Left = 350
        k = SetText(k, "ColorGradMidPoint", t.ColorGradMidPoint, True) + 1

        Return k


    End Function

    'Starting at position specified 
    'Return last index of property
    Public Function AddPropVert(i As Integer, p As GCadPoint, text As String) As Integer


        ' The row lives in slot i + 1: the label and X box use slot j, and the Y box uses slot j +
        ' 1, all on panel j. The returned j + 1 is the last slot consumed.
        Dim j As Integer = i + 1


        labels(j).Text = text
        labels(j).Left = 0

        labels(j).Visible = True
        Texts(j).Text = p.X
        Texts(j).Left = 120
        Texts(j).Visible = True
        Texts(j + 1).Text = p.Y
        Texts(j + 1).Left = 250
        Texts(j + 1).Visible = True

        panels(j).Controls.Add(labels(j))
        panels(j).Controls.Add(Texts(j))
        panels(j).Controls.Add(Texts(j + 1))

        panels(j).Visible = True

        Return j + 1
    End Function

    Public Function SetButtonColor(panidx As Integer, idx As Integer, Text As String, col As Color) As Integer

        ' The colour's name is shown in the label, and the button itself is a 21 by 21 swatch
        ' painted with the colour.
        labels(idx).Text = Text & "(" & col.Name & ")"
        labels(idx).Left = 0
        labels(idx).Visible = True

        buttons(idx).Name = "It.BD" & idx
        buttons(idx).Text = ""
        buttons(idx).Left = 180
        buttons(idx).Margin = New Padding(3)
        buttons(idx).Width = 21
        buttons(idx).Height = 21
        buttons(idx).BackColor = col
        buttons(idx).Visible = True
        panels(panidx).Controls.Add(labels(idx))
        panels(panidx).Controls.Add(buttons(idx))
        panels(panidx).Visible = True
        Return idx
    End Function

    ''' <summary>
    ''' Only the button goes into panel panidx; the row's label slot is left untouched.
    ''' </summary>
    Public Function SetButton(panidx As Integer, idx As Integer, Text As String, _left As Integer) As Integer
        buttons(idx).Name = "It.B" & idx
        buttons(idx).Text = Text
        buttons(idx).Left = _left
        buttons(idx).Visible = True
        panels(panidx).Controls.Add(buttons(idx))
        panels(panidx).Visible = True
        Return idx
    End Function

    Public Function SetCheckBox(idx As Integer, [label] As String, value As Boolean) As Integer
        CheckBoxes(idx).Text = [label]
        CheckBoxes(idx).Left = 0
        CheckBoxes(idx).Visible = True
        CheckBoxes(idx).Checked = value
        panels(idx).Controls.Add(CheckBoxes(idx))
        panels(idx).Visible = True
        Return idx
    End Function

    ''' <summary>
    ''' Same as SetCheckBox, except the check box at slot idx goes into panel ipnl, so it can join a
    ''' row started by another slot.
    ''' </summary>
    Public Function SetCheckBox2(ipnl As Integer, idx As Integer, [label] As String, value As Boolean) As Integer
        CheckBoxes(idx).Text = [label]
        CheckBoxes(idx).Left = 0
        CheckBoxes(idx).Visible = True
        CheckBoxes(idx).Checked = value
        panels(ipnl).Controls.Add(CheckBoxes(idx))
        panels(ipnl).Visible = True
        Return idx
    End Function


    Public Function SetLabel(idx As Integer, Text As String) As Integer
        labels(idx).Text = Text
        labels(idx).Left = 0
        ' The label spans the full host width because it is the row's only control.
        labels(idx).Width = pnlProperties.Width
        labels(idx).Visible = True
        panels(idx).Controls.Add(labels(idx))
        panels(idx).Visible = True
        Return idx
    End Function


    Public Function SetDropDown(idx As Integer, [label] As String, coll As Collection,
                                value As String, Optional enabled As Boolean = True, Optional width As Integer = 0) As Integer
        labels(idx).Text = [label] & " (" & value
        labels(idx).Left = 0
        labels(idx).Visible = True
        Dim pos As Integer = -1
        ' VB Collection items are 1-based, so a match at position pos maps to SelectedIndex pos -
        ' 1. If several items equal value, the last one wins; if none match, nothing is selected.
        For i As Integer = 1 To coll.Count
            DD(idx).Items.Add(coll.Item(i))
            If coll.Item(i) = value Then pos = i
        Next
        If pos > -1 Then DD(idx).SelectedIndex = pos - 1
        DD(idx).Left = 120
        If width > 0 Then DD(idx).Width = width
        DD(idx).Visible = True
        DD(idx).Enabled = enabled
        panels(idx).Controls.Add(labels(idx))
        panels(idx).Controls.Add(DD(idx))
        panels(idx).Visible = True


        Return idx
    End Function

    ''' <summary>
    ''' The value arrives as a String, so numeric properties passed here are converted implicitly;
    ''' with enabled set to False, the box only displays the value.
    ''' </summary>
    Public Function SetText(idx As Integer, [label] As String, value As String,
                      Optional enabled As Boolean = True, Optional width As Integer = 0) As Integer
        labels(idx).Text = [label]
        labels(idx).Left = 0
        labels(idx).Visible = True
        Texts(idx).Text = value
        Texts(idx).Left = 120
        If width > 0 Then Texts(idx).Width = width
        Texts(idx).Visible = True
        Texts(idx).Enabled = enabled
        panels(idx).Controls.Add(labels(idx))
        panels(idx).Controls.Add(Texts(idx))
        panels(idx).Visible = True
        Return idx

    End Function

    ''' <summary>
    ''' Same as SetText, but the label and text box at slot idx are placed into panel ipnl.
    ''' </summary>
    Public Function SetText2(ipnl As Integer, idx As Integer, [label] As String, value As String,
                      Optional enabled As Boolean = True, Optional width As Integer = 0) As Integer
        labels(idx).Text = [label]
        labels(idx).Left = 0
        labels(idx).Visible = True
        Texts(idx).Text = value
        Texts(idx).Left = 120
        If width > 0 Then Texts(idx).Width = width
        Texts(idx).Visible = True
        Texts(idx).Enabled = enabled
        panels(ipnl).Controls.Add(labels(idx))
        panels(ipnl).Controls.Add(Texts(idx))
        panels(ipnl).Visible = True
        Return idx

    End Function


    Private Sub ObjectTree_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles ObjectTree.AfterSelect
        ' Category nodes have no Tag, so the panel is just emptied. Leaf tags are integers that
        ' convert implicitly to their digits here and, through Val, back to a list index.
        If String.IsNullOrWhiteSpace(e.Node.Tag) Then
            ClearProperties()
            pnlProperties.Controls.Clear()
            Exit Sub
        End If
        Dim idx As Integer = CInt(Val(e.Node.Tag))
        ClearProperties()
        pnlProperties.Controls.Clear()

        ' The index is valid only while Objects still holds the same items it held when the tree
        ' was built.
        LoadProperties(Objects.Item(idx), idx)
    End Sub

    ''' <summary>
    ''' Disposing a child control removes it from its parent's Controls collection, so Count drops
    ''' on each pass and the loop ends. Disposing a panel also disposes the controls it holds.
    ''' </summary>
    Private Sub ClearProperties()
        While pnlProperties.Controls.Count > 0
            pnlProperties.Controls(0).Dispose()
        End While
    End Sub
End Class
