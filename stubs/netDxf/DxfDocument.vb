' Stand-in for the netDxf library (not served by any registry here): the document, its
' collections, and ASCII DXF save/load of the entities in Entities.vb.
Imports System.Globalization
Imports System.IO
Imports netDxf.Collections
Imports netDxf.Entities
Imports netDxf.Header
Imports netDxf.Tables

Namespace netDxf.Collections
    Public Class DimensionStyles
        Private ReadOnly items As New Dictionary(Of String, DimensionStyle)(StringComparer.OrdinalIgnoreCase)
        Public Function Contains(name As String) As Boolean
            Return items.ContainsKey(name)
        End Function
        Default Public ReadOnly Property Item(name As String) As DimensionStyle
            Get
                Return items(name)
            End Get
        End Property
        Public Sub Add(style As DimensionStyle)
            If Not Contains(style.Name) Then items.Add(style.Name, style)
        End Sub
        Public ReadOnly Property All As IEnumerable(Of DimensionStyle)
            Get
                Return items.Values
            End Get
        End Property
    End Class

    Public Class DrawingEntities
        Private ReadOnly doc As DxfDocument
        Private ReadOnly list As New List(Of EntityObject)
        Friend Sub New(doc As DxfDocument)
            Me.doc = doc
        End Sub
        ''' <summary>A dimension's style joins the document's DimensionStyles.</summary>
        Public Sub Add(entity As EntityObject)
            list.Add(entity)
            If TypeOf entity Is Dimension Then doc.DimensionStyles.Add(CType(entity, Dimension).Style)
        End Sub
        Public ReadOnly Property All As IEnumerable(Of EntityObject)
            Get
                Return list
            End Get
        End Property
    End Class
End Namespace

Namespace netDxf
    Public Class DxfDocument
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Public ReadOnly Property Version As DxfVersion
        Public ReadOnly Property Comments As New List(Of String)
        Public ReadOnly Property DimensionStyles As New DimensionStyles
        Public ReadOnly Property Entities As DrawingEntities

        Public Sub New(version As DxfVersion)
            Me.Version = version
            Entities = New DrawingEntities(Me)
        End Sub

#Region "Save"
        ''' <summary>checkVersion: refuse a document whose version is not a known one.</summary>
        Public Sub Save(file As String, Optional checkVersion As Boolean = False)
            If checkVersion AndAlso (Version = DxfVersion.Unknown OrElse Not [Enum].IsDefined(GetType(DxfVersion), Version)) Then
                Throw New NotSupportedException("DXF version " & Version.ToString())
            End If
            Dim w As New List(Of String)
            Dim pair = Sub(code As Integer, value As Object)
                           w.Add(code.ToString(Inv))
                           w.Add(If(TypeOf value Is Double, CDbl(value).ToString("R", Inv), Convert.ToString(value, Inv)))
                       End Sub
            For Each c In Comments
                pair(999, c)
            Next
            pair(0, "SECTION") : pair(2, "HEADER") : pair(9, "$ACADVER") : pair(1, "AC" & (1000 + CInt(Version)).ToString(Inv)) : pair(0, "ENDSEC")
            ' text styles: one per font family used by the texts
            Dim styles As New Dictionary(Of String, String)
            For Each e In Entities.All
                Dim st As TextStyle = If(TypeOf e Is Text, CType(e, Text).Style, If(TypeOf e Is MText, CType(e, MText).Style, Nothing))
                If st IsNot Nothing AndAlso Not styles.ContainsKey(st.FontFamilyName) Then styles.Add(st.FontFamilyName, If(styles.Count = 0, st.Name, st.Name & styles.Count))
            Next
            pair(0, "SECTION") : pair(2, "TABLES")
            pair(0, "TABLE") : pair(2, "STYLE")
            For Each s In styles
                pair(0, "STYLE") : pair(2, s.Value) : pair(70, 0) : pair(40, 0.0) : pair(3, s.Key)
            Next
            pair(0, "ENDTAB")
            pair(0, "TABLE") : pair(2, "DIMSTYLE")
            For Each d In DimensionStyles.All
                pair(0, "DIMSTYLE") : pair(2, d.Name) : pair(70, 0) : pair(41, d.ArrowSize) : pair(140, d.TextHeight)
            Next
            pair(0, "ENDTAB") : pair(0, "ENDSEC")
            pair(0, "SECTION") : pair(2, "ENTITIES")
            For Each e In Entities.All
                Dim name As String = If(e.Type = EntityType.Polyline2D, "LWPOLYLINE", If(e.Type = EntityType.Polyline3D, "POLYLINE", e.Type.ToString().ToUpperInvariant()))
                pair(0, name) : pair(8, "0")
                If e.Color.IsTrueColor Then pair(420, (CInt(e.Color.R) << 16) Or (CInt(e.Color.G) << 8) Or e.Color.B) Else pair(62, e.Color.Index)
                Dim xyz = Sub(code As Integer, x As Double, y As Double, z As Double)
                              pair(code, x) : pair(code + 10, y) : pair(code + 20, z)
                          End Sub
                Select Case e.Type
                    Case EntityType.Line
                        Dim l = CType(e, Line)
                        pair(39, l.Thickness) : xyz(10, l.StartPoint.X, l.StartPoint.Y, l.StartPoint.Z) : xyz(11, l.EndPoint.X, l.EndPoint.Y, l.EndPoint.Z)
                    Case EntityType.Circle
                        Dim c = CType(e, Circle)
                        xyz(10, c.Center.X, c.Center.Y, c.Center.Z) : pair(40, c.Radius)
                    Case EntityType.Arc
                        Dim a = CType(e, Arc)
                        xyz(10, a.Center.X, a.Center.Y, a.Center.Z) : pair(40, a.Radius) : pair(50, a.StartAngle) : pair(51, a.EndAngle)
                    Case EntityType.Point
                        Dim p = CType(e, Point)
                        xyz(10, p.Position.X, p.Position.Y, p.Position.Z)
                    Case EntityType.Text
                        Dim t = CType(e, Text)
                        xyz(10, t.Position.X, t.Position.Y, t.Position.Z) : pair(40, t.Height) : pair(1, t.Value) : pair(50, t.Rotation) : pair(7, styles(t.Style.FontFamilyName))
                    Case EntityType.MText
                        Dim t = CType(e, MText)
                        xyz(10, t.Position.X, t.Position.Y, t.Position.Z) : pair(40, t.Height) : pair(41, t.RectangleWidth) : pair(1, t.Value) : pair(7, styles(t.Style.FontFamilyName))
                    Case EntityType.Polyline2D
                        Dim p = CType(e, Polyline2D)
                        pair(90, p.Vertexes.Count) : pair(70, If(p.IsClosed, 1, 0))
                        For Each v In p.Vertexes
                            pair(10, v.Position.X) : pair(20, v.Position.Y)
                        Next
                    Case EntityType.Polyline3D
                        Dim p = CType(e, Polyline3D)
                        pair(66, 1) : xyz(10, 0.0, 0.0, 0.0) : pair(70, If(p.IsClosed, 9, 8))
                        For Each v In p.Vertexes
                            pair(0, "VERTEX") : pair(8, "0") : xyz(10, v.X, v.Y, v.Z) : pair(70, 32)
                        Next
                        pair(0, "SEQEND") : pair(8, "0")
                    Case EntityType.Dimension
                        Dim d = CType(e, AlignedDimension)
                        Dim p1 = d.FirstReferencePoint, p2 = d.SecondReferencePoint
                        Dim len As Double = Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2)
                        Dim nx As Double = If(len = 0, 0, -(p2.Y - p1.Y) / len), ny As Double = If(len = 0, 0, (p2.X - p1.X) / len)
                        pair(3, d.Style.Name) : pair(70, 1) : pair(1, If(d.UserText, ""))
                        xyz(10, p2.X + nx * d.Offset, p2.Y + ny * d.Offset, 0) : xyz(13, p1.X, p1.Y, 0) : xyz(14, p2.X, p2.Y, 0)
                End Select
            Next
            pair(0, "ENDSEC") : pair(0, "EOF")
            IO.File.WriteAllLines(file, w)
        End Sub
#End Region

#Region "Load"
        Private Shared Function Pairs(file As String) As List(Of KeyValuePair(Of Integer, String))
            Dim lines = IO.File.ReadAllLines(file)
            Dim r As New List(Of KeyValuePair(Of Integer, String))
            For i As Integer = 0 To lines.Length - 2 Step 2
                r.Add(New KeyValuePair(Of Integer, String)(Integer.Parse(lines(i).Trim(), Inv), lines(i + 1).Trim()))
            Next
            Return r
        End Function

        ''' <summary>The version named by $ACADVER; Unknown when missing or not one of DxfVersion.</summary>
        Public Shared Function CheckDxfFileVersion(file As String) As DxfVersion
            Dim p = Pairs(file)
            For i As Integer = 0 To p.Count - 2
                If p(i).Key = 9 AndAlso p(i).Value = "$ACADVER" Then
                    Dim n As Integer
                    If p(i + 1).Value.StartsWith("AC") AndAlso Integer.TryParse(p(i + 1).Value.Substring(2), NumberStyles.Integer, Inv, n) AndAlso [Enum].IsDefined(GetType(DxfVersion), n - 1000) Then Return CType(n - 1000, DxfVersion)
                    Exit For
                End If
            Next
            Return DxfVersion.Unknown
        End Function

        Public Shared Function Load(file As String) As DxfDocument
            Dim p = Pairs(file)
            Dim doc As New DxfDocument(CheckDxfFileVersion(file))
            Dim textStyles As New Dictionary(Of String, TextStyle)(StringComparer.OrdinalIgnoreCase)
            Dim section As String = ""
            Dim i As Integer = 0
            While i < p.Count
                Dim code = p(i).Key, value = p(i).Value
                If code = 999 Then doc.Comments.Add(value)
                If code <> 0 Then i += 1 : Continue While
                If value = "SECTION" Then section = p(i + 1).Value : i += 2 : Continue While
                ' the group pairs of this record, up to the next 0 code
                Dim g As New List(Of KeyValuePair(Of Integer, String))
                Dim j As Integer = i + 1
                While j < p.Count AndAlso p(j).Key <> 0
                    g.Add(p(j)) : j += 1
                End While
                Dim num = Function(c As Integer) As Double
                              For Each kv In g
                                  If kv.Key = c Then Return Double.Parse(kv.Value, Inv)
                              Next
                              Return 0
                          End Function
                Dim txt = Function(c As Integer) As String
                              For Each kv In g
                                  If kv.Key = c Then Return kv.Value
                              Next
                              Return ""
                          End Function
                Dim has = Function(c As Integer) g.Exists(Function(kv) kv.Key = c)
                Dim e As EntityObject = Nothing
                If section = "TABLES" AndAlso value = "STYLE" Then
                    textStyles(txt(2)) = New TextStyle(txt(2)) With {.FontFamilyName = txt(3), .Height = num(40)}
                ElseIf section = "TABLES" AndAlso value = "DIMSTYLE" Then
                    doc.DimensionStyles.Add(New DimensionStyle(txt(2)) With {.ArrowSize = num(41), .TextHeight = num(140)})
                ElseIf section = "ENTITIES" Then
                    Dim style = Function() If(textStyles.ContainsKey(txt(7)), textStyles(txt(7)), New TextStyle("Standard"))
                    Select Case value
                        Case "LINE"
                            e = New Line With {.StartPoint = New Vector3(num(10), num(20), num(30)), .EndPoint = New Vector3(num(11), num(21), num(31)), .Thickness = num(39)}
                        Case "CIRCLE"
                            e = New Circle With {.Center = New Vector3(num(10), num(20), num(30)), .Radius = num(40)}
                        Case "ARC"
                            e = New Arc With {.Center = New Vector3(num(10), num(20), num(30)), .Radius = num(40), .StartAngle = num(50), .EndAngle = num(51)}
                        Case "POINT"
                            e = New Point(num(10), num(20), num(30))
                        Case "TEXT"
                            e = New Text With {.Value = txt(1), .Position = New Vector3(num(10), num(20), num(30)), .Height = num(40), .Rotation = num(50), .Style = style()}
                        Case "MTEXT"
                            e = New MText With {.Value = txt(1), .Position = New Vector3(num(10), num(20), num(30)), .Height = num(40), .RectangleWidth = num(41), .Style = style()}
                        Case "LWPOLYLINE"
                            Dim pl As New Polyline2D With {.IsClosed = (CInt(num(70)) And 1) = 1}
                            Dim x As Double
                            For Each kv In g
                                If kv.Key = 10 Then x = Double.Parse(kv.Value, Inv)
                                If kv.Key = 20 Then pl.Vertexes.Add(New Polyline2DVertex(New Vector2(x, Double.Parse(kv.Value, Inv))))
                            Next
                            e = pl
                        Case "POLYLINE"
                            Dim pl As New Polyline3D With {.IsClosed = (CInt(num(70)) And 1) = 1}
                            While j + 1 < p.Count AndAlso p(j).Value = "VERTEX"
                                Dim v(2) As Double
                                j += 1
                                While j < p.Count AndAlso p(j).Key <> 0
                                    If p(j).Key = 10 OrElse p(j).Key = 20 OrElse p(j).Key = 30 Then v(p(j).Key \ 10 - 1) = Double.Parse(p(j).Value, Inv)
                                    j += 1
                                End While
                                pl.Vertexes.Add(New Vector3(v(0), v(1), v(2)))
                            End While
                            e = pl
                        Case "DIMENSION"
                            Dim ds = If(doc.DimensionStyles.Contains(txt(3)), doc.DimensionStyles(txt(3)), New DimensionStyle(txt(3)))
                            Dim p1 As New Vector2(num(13), num(23)), p2 As New Vector2(num(14), num(24))
                            Dim len As Double = Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2)
                            Dim off As Double = If(len = 0, 0, ((num(10) - p2.X) * -(p2.Y - p1.Y) + (num(20) - p2.Y) * (p2.X - p1.X)) / len)
                            e = New AlignedDimension(p1, p2, off, ds) With {.UserText = txt(1)}
                    End Select
                    If e IsNot Nothing Then
                        If has(420) Then
                            Dim rgb = CInt(num(420))
                            e.Color = New AciColor(CByte((rgb >> 16) And 255), CByte((rgb >> 8) And 255), CByte(rgb And 255))
                        ElseIf has(62) Then
                            e.Color = New AciColor With {.Index = CShort(num(62))}
                        End If
                        doc.Entities.Add(e)
                    End If
                End If
                i = j
            End While
            Return doc
        End Function
#End Region
    End Class
End Namespace
