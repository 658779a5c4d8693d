' Builds GDI+ texture brushes from line-based hatch definitions, read from a file or from a
' string, and keeps one rendered tile per source in a shared cache. The public entry points look
' the source up in patternDB. They create a GCadHatch on first use, or call its update when angle,
' colours or factor differ. They then wrap the cached tile in a new TextureBrush and rotate that
' brush by the angle. GCadHatch parses the rows, sizes a tile from them, and draws each row as a
' family of parallel lines that may be dashed. The angle is applied only as a brush rotation; the
' tile itself is drawn unrotated.
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.IO

Namespace DormeToCad

    Public Class HatchPattern

        ''' <summary>
        ''' Cache keyed by the exact file name or content string. Entries are never removed here and
        ''' are changed in place by update, so a later call with other settings redraws the same
        ''' entry.
        ''' </summary>
        Private Shared patternDB As New Dictionary(Of String, GCadHatch)

        ''' <summary>
        ''' Rotation goes on the returned brush's transform, not into the tile; an angle of 0 leaves
        ''' the transform as the brush was created.
        ''' </summary>
        Public Shared Function PatternFromFile(fileName As String, Optional angle As Single = 0, Optional lineColor As Color = Nothing, Optional backColor As Color = Nothing, Optional factor As Single = 1) As TextureBrush
            Dim brush As TextureBrush = getBrushFromFile(fileName, angle, lineColor, backColor, factor)
            If angle <> 0 Then
                brush.RotateTransform(angle)
            End If
            Return brush
        End Function

        ''' <summary>
        ''' Works like PatternFromFile, but patternContent is the definition text itself and also
        ''' serves as the cache key.
        ''' </summary>
        Public Shared Function PatternFromHatchContent(patternContent As String, Optional angle As Single = 0, Optional lineColor As Color = Nothing, Optional backColor As Color = Nothing, Optional factor As Single = 1) As TextureBrush
            Dim brush As TextureBrush = getBrushFromHatchContent(patternContent, angle, lineColor, backColor, factor)
            If angle <> 0 Then
                brush.RotateTransform(angle)
            End If
            Return brush
        End Function

        Private Shared Function getBrushFromFile(fileName As String, Optional angle As Single = 0, Optional lineColor As Color = Nothing, Optional backColor As Color = Nothing, Optional factor As Single = 1) As TextureBrush
            ' A missing file or an unparsable field makes the GCadHatch constructor throw before
            ' Add runs, so no cache entry is left behind.
            If patternDB.ContainsKey(fileName) Then
                ' Stored colours are never Nothing, because the constructor and update substitute
                ' black and white. A call that omits a colour therefore always differs from the
                ' cached entry and goes through update, which redraws the tile.
                If angle <> patternDB(fileName).Angle OrElse lineColor <> patternDB(fileName).LineColor OrElse backColor <> patternDB(fileName).BackColor OrElse factor <> patternDB(fileName).Factor Then
                    patternDB(fileName).update(angle, lineColor, backColor, factor)
                End If
            Else
                patternDB.Add(fileName, New GCadHatch(fileName, angle, lineColor, backColor, factor, False))
            End If
            ' Each call returns a new brush over the entry's current tile bitmap.
            Return patternDB(fileName).getBrush()
        End Function

        Private Shared Function getBrushFromHatchContent(hatchContent As String, Optional angle As Single = 0, Optional lineColor As Color = Nothing, Optional backColor As Color = Nothing, Optional factor As Single = 1) As TextureBrush
            If patternDB.ContainsKey(hatchContent) Then
                If angle <> patternDB(hatchContent).Angle OrElse lineColor <> patternDB(hatchContent).LineColor OrElse backColor <> patternDB(hatchContent).BackColor OrElse factor <> patternDB(hatchContent).Factor Then
                    patternDB(hatchContent).update(angle, lineColor, backColor, factor)
                End If
            Else
                patternDB.Add(hatchContent, New GCadHatch(hatchContent, angle, lineColor, backColor, factor, True))
            End If
            Return patternDB(hatchContent).getBrush()
        End Function

        ''' <summary>
        ''' Holds one parsed definition and its rendered tile. Each stored row holds, by position: a
        ''' line angle in degrees, an origin x and y, the shift between successive parallel lines
        ''' along and across the line direction, and then optional dash lengths. Positive dash
        ''' values are drawn, negative values are gaps.
        ''' </summary>
        Private Class GCadHatch
            Private _data As String
            Private _lineColor As Color
            Private _backColor As Color
            Private _factor As Single
            Private _angle As Single
            Private _patternImg As Bitmap
            ''' <summary>
            ''' Scale applied to every definition length when drawing, set in Createbitmap so that
            ''' the larger raw tile side becomes 5 units before the factor is applied.
            ''' </summary>
            Private k32 As Single = 1
            ''' <summary>
            ''' Tile size in unscaled definition units from CalculateSize; Visibile also uses it as
            ''' its bound.
            ''' </summary>
            Private rawImgSize As SizeF
            ''' <summary>
            ''' Length of each solid line and limit of each dash walk, in k32-scaled units; it works
            ''' out to 10 for any non-zero raw size and to 0 otherwise.
            ''' </summary>
            Private unknownLength As Single
            ''' <summary>
            ''' Caps both the dash repetitions per direction and the parallel lines drawn per
            ''' direction, so rows with zero dashes or zero shifts still terminate.
            ''' </summary>
            Private maxIter As Integer = 10
            Private isContent As Boolean
            Private ReadOnly fileRows As New List(Of Single())

            ''' <summary>
            ''' Nothing is stored until validation passes; a bad source or a factor of 0 or less
            ''' throws ArgumentException. Parsing and drawing run immediately, so a constructed
            ''' instance already holds a drawn tile.
            ''' </summary>
            Public Sub New(pData As String, Optional pAngle As Single = 0, Optional pLineColor As Color = Nothing, Optional pBackColor As Color = Nothing, Optional pFactor As Single = 1, Optional isContent As Boolean = False)
                ' AndAlso binds tighter than OrElse, so File.Exists is checked only when isContent
                ' is False.
                If pData Is Nothing OrElse Not isContent AndAlso Not File.Exists(pData) Then
                    Throw New ArgumentException(pData & StringLookup.kc(23555))
                End If
                If pFactor <= 0 Then
                    Throw New ArgumentException(StringLookup.kc(23813))
                End If
                _data = pData
                _angle = pAngle
                _factor = pFactor
                If pLineColor = Nothing Then
                    _lineColor = Color.Black
                Else
                    _lineColor = pLineColor
                End If
                If pBackColor = Nothing Then
                    _backColor = Color.White
                Else
                    _backColor = pBackColor
                End If
                Me.isContent = isContent
                readData()
                Createbitmap()
            End Sub

            Private Sub readData()
                If isContent Then
                    readContent()
                    Return
                End If
                readFromFile()
            End Sub

            ''' <summary>
            ''' Skips empty lines and lines starting with either of two looked-up marker characters.
            ''' The rest are split on a looked-up separator and kept only if they give at least five
            ''' fields.
            ''' </summary>
            Private Sub readFromFile()
                Using reader As New StreamReader(Data)
                While reader.Peek() <> -1
                    Dim line As String = reader.ReadLine()
                    If line.Length > 0 AndAlso line(0) <> StringLookup.kc(31341) AndAlso line(0) <> StringLookup.kc(31250) Then
                        Dim parts() As String = Split(line, StringLookup.kc(31252))
                        If parts.Length >= 5 Then
                            Dim values(parts.Length - 1) As Single
                            For i As Integer = 0 To parts.Length - 1
                                If i = 0 Then
                                    ' The angle field is parsed with the invariant culture and the
                                    ' rest with a fixed culture.
                                    values(i) = Convert.ToSingle(parts(i), CultureInfo.InvariantCulture)
                                Else
                                    values(i) = Single.Parse(parts(i), New CultureInfo(StringLookup.kc(31254)))
                                End If
                            Next
                            fileRows.Add(values)
                        End If
                    End If
                End While
                End Using
            End Sub

            ''' <summary>
            ''' Applies the same parsing rules as readFromFile to the definition text held in Data.
            ''' </summary>
            Private Sub readContent()
                Dim reader As New StringReader(Data)
                While reader.Peek() <> -1
                    Dim line As String = reader.ReadLine()
                    If line.Length > 0 AndAlso line(0) <> StringLookup.kc(31244) AndAlso line(0) <> StringLookup.kc(31246) Then
                        Dim parts() As String = Split(line, StringLookup.kc(31232))
                        If parts.Length >= 5 Then
                            Dim values(parts.Length - 1) As Single
                            For i As Integer = 0 To parts.Length - 1
                                If i = 0 Then
                                    values(i) = Convert.ToSingle(parts(i), CultureInfo.InvariantCulture)
                                Else
                                    values(i) = Single.Parse(parts(i), New CultureInfo(StringLookup.kc(31236)))
                                End If
                            Next
                            fileRows.Add(values)
                        End If
                    End If
                End While
                reader.Dispose()
            End Sub

            ''' <summary>
            ''' Tile pixels are raw size × factor × k32, rounded by CInt and raised to at least 1.
            ''' Example: a 45° row with shifts 0 and 0.125 gives a raw size of about 0.0884 ×
            ''' 0.0884, so k32 ≈ 56.6. With factor 1 the tile is 5 × 5 pixels; with factor 2 it is
            ''' 10 × 10.
            ''' </summary>
            Private Sub Createbitmap()
                rawImgSize = CalculateSize()
                Dim imgWidth As Single = rawImgSize.Width * _factor
                Dim imgHeight As Single = rawImgSize.Height * _factor
                Dim maxSide As Single = Math.Max(rawImgSize.Height, rawImgSize.Width)
                ' A raw side of exactly 5 already matches the target, and a side of 0 cannot be
                ' scaled, so both keep k32 at 1.
                If maxSide <> 5 AndAlso maxSide > 0 Then
                    k32 = 5 / maxSide
                    imgWidth = rawImgSize.Width * _factor * k32
                    imgHeight = rawImgSize.Height * _factor * k32
                Else
                    k32 = 1
                End If
                Dim pixWidth As Integer = CInt(imgWidth)
                Dim pixHeight As Integer = CInt(imgHeight)
                ' A horizontal row with no dashes and no along-line shift gives a near-zero width;
                ' a Bitmap of zero size would throw, so each side is at least 1 pixel.
                If pixWidth = 0 Then
                    pixWidth = 1
                End If
                If pixHeight = 0 Then
                    pixHeight = 1
                End If
                _patternImg = New Bitmap(pixWidth, pixHeight)
                unknownLength = maxSide * 2 * k32
                DrawOnImg()
            End Sub

            ''' <summary>
            ''' Each row contributes three extents projected on x and y. The first is the summed
            ''' absolute dash length along the line; its projections are signed, so negative ones
            ''' never raise a maximum. The others are the along-line shift and the across-line
            ''' shift, taken at the angle plus 90° as absolute projections. The result is the
            ''' largest x and y over all rows, starting from 0.
            ''' </summary>
            Private Function CalculateSize() As SizeF
                Dim maxX, maxY, sinA, cosA, dx, dy, dashSum, rad As Single
                For Each row As Single() In fileRows
                    rad = CSng(row(0) * Math.PI / 180)
                    sinA = CSng(Math.Sin(rad))
                    cosA = CSng(Math.Cos(rad))
                    dashSum = 0
                    dx = 0
                    dy = 0
                    If row.Length > 5 Then
                        For k As Integer = 5 To row.Length - 1
                            dashSum += Math.Abs(row(k))
                        Next
                        If dashSum > 0 Then
                            dx += dashSum * cosA
                            dy += dashSum * sinA
                            If dx > maxX Then
                                maxX = dx
                            End If
                            If dy > maxY Then
                                maxY = dy
                            End If
                        End If
                    End If
                    dx = Math.Abs(row(3) * cosA)
                    dy = Math.Abs(row(3) * sinA)
                    If dx > maxX Then
                        maxX = dx
                    End If
                    If dy > maxY Then
                        maxY = dy
                    End If
                    dx = CSng(Math.Abs(row(4) * Math.Cos(rad + Math.PI / 2)))
                    dy = CSng(Math.Abs(row(4) * Math.Sin(rad + Math.PI / 2)))
                    If dx > maxX Then
                        maxX = dx
                    End If
                    If dy > maxY Then
                        maxY = dy
                    End If
                Next
                ' The maxima are passed to MathModule.Distanza_Single as distances from the origin
                ' along each axis to build the size.
                dx = MathModule.Distanza_Single(0, 0, maxX, 0)
                dy = MathModule.Distanza_Single(0, 0, 0, maxY)
                Return New SizeF(dx, dy)
            End Function

            ''' <summary>
            ''' A 1 × 1 tile is just filled with the line colour. Otherwise the factor is applied
            ''' through the transform and the pen width is divided by it, so strokes stay one pixel
            ''' wide. Each row is drawn twice: once stepping its parallel lines in the positive
            ''' shift direction, then in the negative one.
            ''' </summary>
            Private Sub DrawOnImg()
                If _patternImg.Width = 1 AndAlso _patternImg.Height = 1 Then
                    Using g As Graphics = Graphics.FromImage(_patternImg)
                        g.Clear(LineColor)
                    End Using
                Else
                    Using g As Graphics = Graphics.FromImage(_patternImg)
                        g.Clear(BackColor)
                        g.ScaleTransform(1, -1)
                        ' Prepended after the flip, this maps definition y = 0 to pixel row Height
                        ' - 1, so y grows upward.
                        g.TranslateTransform(0, -CSng(_patternImg.Height) + 1)
                        g.ScaleTransform(_factor, _factor)
                        Using linePen As New Pen(LineColor, 1 / _factor)
                            For Each row As Single() In fileRows
                                DrawLineGroup(row, linePen, g, False)
                                DrawLineGroup(row, linePen, g, True)
                            Next
                        End Using
                    End Using
                End If
            End Sub

            ''' <summary>
            ''' Draws one row's line family in the row's own frame: the origin is moved to the row's
            ''' scaled start point and the axes are rotated by its angle, then both are restored at
            ''' the end. Each pass draws the line through the current origin, shifts the frame by
            ''' the row's offset (negated when reversed) and asks Visibile whether to go on. At
            ''' least one line and at most twelve (iter 0 to 11) are drawn.
            ''' </summary>
            Private Sub DrawLineGroup(listN As Single(), p As Pen, gr As Graphics, reversed As Boolean)
                Dim state As GraphicsState = gr.Save()
                gr.TranslateTransform(listN(1) * k32, listN(2) * k32)
                gr.RotateTransform(listN(0))
                Dim pos As Single
                Dim loops As Integer = 0
                Dim iter As Integer = -1
                Do
                    iter += 1
                    ' A row without dashes is a solid line from the origin forward over
                    ' unknownLength.
                    If listN.Length = 5 Then
                        gr.DrawLine(p, 0, 0, unknownLength, 0)
                    Else
                        ' Positive dashes are drawn and advance pos; negative ones only advance it
                        ' by their size; zero ones do neither. The whole sequence repeats until
                        ' pos passes unknownLength or maxIter repeats are done. For example,
                        ' dashes 0.5, -0.25 with k32 = 4 advance 3 per repeat and stop after four
                        ' repeats at pos 12.
                        pos = 0
                        loops = 0
                        While Math.Abs(pos) <= unknownLength AndAlso loops < maxIter
                            loops += 1
                            For k As Integer = 5 To listN.Length - 1
                                If listN(k) > 0 Then
                                    gr.DrawLine(p, pos, 0, pos + listN(k) * k32, 0)
                                    pos += listN(k) * k32
                                Else
                                    pos -= listN(k) * k32
                                End If
                            Next
                        End While
                        ' Walking the dashes in reverse order toward negative x continues the same
                        ' periodic pattern. With the example above, the forward dash at 0 to 2 is
                        ' preceded by one at -3 to -1.
                        pos = 0
                        loops = 0
                        While Math.Abs(pos) <= unknownLength AndAlso loops < maxIter
                            loops += 1
                            For k As Integer = listN.Length - 1 To 5 Step -1
                                If listN(k) > 0 Then
                                    gr.DrawLine(p, pos, 0, pos - listN(k) * k32, 0)
                                    pos -= listN(k) * k32
                                Else
                                    pos += listN(k) * k32
                                End If
                            Next
                        End While
                    End If
                    ' The shift is applied in the rotated frame, so its first component runs along
                    ' the line and its second across it.
                    If reversed Then
                        gr.TranslateTransform(-listN(3) * k32, -listN(4) * k32)
                    Else
                        gr.TranslateTransform(listN(3) * k32, listN(4) * k32)
                    End If
                Loop While Visibile(listN, rawImgSize, iter, reversed)
                gr.Restore(state)
            End Sub

            ''' <summary>
            ''' Recomputes, in raw units, the start of the line drawn in this pass: the row origin
            ''' plus iter times the along-line shift at the row angle and iter times the across-line
            ''' shift at the angle plus 90°, negated when reversed. Drawing continues while
            ''' MathModule.LineIntersectsRect, given that point as both ends, reports it meeting the
            ''' box from -(W+1) to W+1 and -(H+1) to H+1. After maxIter it stops.
            ''' </summary>
            Private Function Visibile(listN As Single(), rawImgSize As SizeF, iter As Integer, reversed As Boolean) As Boolean
                Dim result As Boolean
                Dim px, py As Single
                If iter > maxIter Then
                    result = False
                Else
                    If iter > 0 Then
                        Dim rad As Single = CSng(listN(0) * Math.PI / 180)
                        Dim sinA As Single = CSng(Math.Sin(rad))
                        Dim cosA As Single = CSng(Math.Cos(rad))
                        Dim sinB As Single = CSng(Math.Sin(rad + Math.PI / 2))
                        Dim cosB As Single = CSng(Math.Cos(rad + Math.PI / 2))
                        Dim n As Integer = If(reversed, -iter, iter)
                        px = listN(1) + listN(3) * cosA * n + listN(4) * cosB * n
                        py = listN(2) + listN(3) * sinA * n + listN(4) * sinB * n
                    Else
                        px = listN(1)
                        py = listN(2)
                    End If
                    Dim start As New PointF(px, py)
                    result = MathModule.LineIntersectsRect(start, start, New RectangleF(-rawImgSize.Width - 1, -rawImgSize.Height - 1, rawImgSize.Width * 2 + 2, rawImgSize.Height * 2 + 2))
                End If
                Return result
            End Function

            ''' <summary>
            ''' The factor is validated first, so a bad value leaves the entry unchanged. Nothing
            ''' colours default as in the constructor. Only a changed factor rebuilds the bitmap,
            ''' with new size, k32 and unknownLength; otherwise the existing bitmap is redrawn with
            ''' the new colours.
            ''' </summary>
            Public Sub update(pAngle As Single, pLineColor As Color, pBackColor As Color, pFactor As Single)
                If pFactor <= 0 Then
                    Throw New ArgumentException(StringLookup.kc(23813))
                End If
                If pLineColor = Nothing Then pLineColor = Color.Black
                If pBackColor = Nothing Then pBackColor = Color.White
                _lineColor = pLineColor
                _backColor = pBackColor
                _angle = pAngle
                If _factor <> pFactor Then
                    _factor = pFactor
                    _patternImg.Dispose()
                    _patternImg = Nothing
                    Createbitmap()
                End If
                DrawOnImg()
            End Sub

            ''' <summary>
            ''' Builds a new brush per call over whatever tile this instance currently holds.
            ''' </summary>
            Friend Function getBrush() As TextureBrush
                Return New TextureBrush(_patternImg)
            End Function

            Public ReadOnly Property Data As String
                Get
                    Return _data
                End Get
            End Property

            Public ReadOnly Property LineColor As Color
                Get
                    Return _lineColor
                End Get
            End Property

            Public ReadOnly Property BackColor As Color
                Get
                    Return _backColor
                End Get
            End Property

            Public ReadOnly Property Factor As Single
                Get
                    Return _factor
                End Get
            End Property

            Public ReadOnly Property Angle As Single
                Get
                    Return _angle
                End Get
            End Property

            Public ReadOnly Property PatternImg As Bitmap
                Get
                    Return _patternImg
                End Get
            End Property
        End Class
    End Class

End Namespace
