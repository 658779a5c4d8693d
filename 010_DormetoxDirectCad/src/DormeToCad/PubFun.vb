' Defines point and box value types plus module-level helpers. Coord, Coord2 and Coord3 hold
' points at different levels of detail and convert down to one another. Box tracks an axis-aligned
' X/Y extent of Coords. _Logger appends timestamped lines to a file, but only while the DirectCAD
' object in dcTemp has DebugOn set; PubFun creates one shared instance at module start. The rest
' of PubFun handles number formatting, a point-on-segment test with vertical tolerance, and colour
' conversions between RGB, the 16 QBColor indexes and a second index scheme.
Imports System.Drawing
Imports System.IO
Imports System.Math

Namespace DormeToCad

    <Serializable()>
    Public Structure Coord
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Xs As Single
        Public Ys As Single

        ''' <summary>
        ''' Only X and Y are read; Z, Xs and Ys keep their values, and input without a comma assigns
        ''' nothing. Dots become commas before the implicit Double conversion, so the result depends
        ''' on the current culture's decimal separator. For example, "1.5,2.25,3" sets X from "1,5"
        ''' and Y from "2,25".
        ''' </summary>
        Public Sub FromString(t As String)
            ' Format x,y,z
            Const gs As String = ","
            Dim v() As String
            v = t.Split(gs)
            If v.Length <> 1 Then
                X = v(0).Replace(".", ",")
                If v.Length > 1 Then
                    Y = v(1).Replace(".", ",")
                End If
            End If
        End Sub

    End Structure

    <Serializable()>
    Public Structure Coord2
        ' Corrd without _zCoord
        Public X As Double
        Public Y As Double
        Public Tag As Integer
        ''' <summary>
        ''' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4; Tag is not carried over.
        ''' </summary>
        Public Function ToCoord() As Coord
            Dim c As Coord
            c.X = CInt(X)
            c.Y = CInt(Y)
            Return c
        End Function
        ''' <summary>
        ''' No return type is declared, so this sets X and Y and returns a copy of the structure
        ''' typed as Object.
        ''' </summary>
        Public Function FromPoint(_x As Double, _y As Double)
            X = _x
            Y = _y
            Return Me
        End Function
    End Structure

    <Serializable()>
    Public Structure Coord3
        ' Corrd2 with _zCoord
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Tag As Double
        Public Label As String
        Public Origin As Coord
        ''' <summary>
        ''' X and Y are copied exactly, but the result's Tag is 0, not this Tag.
        ''' </summary>
        Public Function ToCoord2() As Coord2
            Dim c2 As Coord2
            c2.X = X
            c2.Y = Y
            Return c2
        End Function
        ''' <summary>
        ''' Rounds like Coord2.ToCoord; Z, Tag, Label and Origin are dropped.
        ''' </summary>
        Public Function ToCoord() As Coord
            Dim c As Coord
            c.X = CInt(X)
            c.Y = CInt(Y)
            Return c
        End Function
    End Structure


    Public Structure Box
        ' Contiene due Coord: Estremi ortogonali
        Public Max As Coord
        Public Min As Coord

        ''' <summary>
        ''' Widens the box in X and Y only. Call Init first: on a default Box both corners sit at 0,
        ''' so the origin would always end up inside.
        ''' </summary>
        Public Sub EvaluateCoord(ByVal c As Coord)
            If c.X < Min.X Then Min.X = c.X
            If c.Y < Min.Y Then Min.Y = c.Y
            If c.X > Max.X Then Max.X = c.X
            If c.Y > Max.Y Then Max.Y = c.Y
        End Sub
        ''' <summary>
        ''' Inverted bounds make the first EvaluateCoord set both corners to that point.
        ''' </summary>
        Public Sub Init()
            Max.X = -BIG
            Max.Y = -BIG
            Max.Z = -BIG
            Min.X = BIG
            Min.Y = BIG
            Min.Z = BIG
        End Sub
        ''' <summary>
        ''' RectangleF's Bottom is Top + Height, so with a positive height Max.Y is the larger y.
        ''' </summary>
        Public Sub FromRectangleF(r As RectangleF)
            Max.X = r.Right
            Max.Y = r.Bottom
            Max.Z = 0
            Min.X = r.Left
            Min.Y = r.Top
            Min.Z = 0
        End Sub

        ''' <summary>
        ''' Because the sizes are absolute, an inverted box still yields a positive size anchored at
        ''' Min.
        ''' </summary>
        Public Function ToRectangleF() As RectangleF
            Return New RectangleF(CType(Min.X, Single), CType(Min.Y, Single), CType(Width(), Single), CType(Height(), Single))
        End Function

        Public Function Width() As Double
            Return Math.Abs(Max.X - Min.X)
        End Function

        Public Function Height() As Double
            Return Math.Abs(Max.Y - Min.Y)
        End Function

    End Structure

    ''' <summary>
    ''' FileName is set only when dcTemp is Nothing or has DebugOn. The name uses day, month, year
    ''' and a 12-hour hour and minute, so runs started in the same minute, morning or evening, share
    ''' a file.
    ''' </summary>
    Public Class _Logger

        Public FileName As String
        Public Sub New()
            If PubFun.dcTemp Is Nothing OrElse PubFun.dcTemp.DebugOn Then
                FileName = System.AppDomain.CurrentDomain.BaseDirectory() & "logs\log_" & DateTime.Now.ToString("ddMMyyyy_hhmm") & ".txt"
                ' If dcTemp is Nothing here, the path is set but Add skips this entry.
                Info("Log Start")
            End If
        End Sub
        ''' <summary>
        ''' Appends to an existing file and creates it otherwise.
        ''' </summary>
        Private Function IsAppend() As Boolean
            Return File.Exists(FileName)
        End Function
        ''' <summary>
        ''' Any exception from opening or writing the file is caught and dropped, so a failed write
        ''' does not reach the caller.
        ''' </summary>
        Private Sub Add(tipo As String, msg As String)
            If PubFun.dcTemp IsNot Nothing AndAlso PubFun.dcTemp.DebugOn Then
                Try
                    Using w As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(FileName, IsAppend())
                        w.WriteLine(Date.Now.ToString("hh:mm:ss") & " - " & tipo & " - " & msg)
                        w.Close()
                    End Using
                Catch ex As Exception

                End Try
            End If
        End Sub

        Public Sub Info(msg As String)
            Add("INFO", msg)
        End Sub

        Public Sub Debug(msg As String)
            Add("DEBUG", msg)
        End Sub

        Public Sub Warn(msg As String)
            Add("WARN", msg)
        End Sub

        Public Sub Err(msg As String)
            Add("ERROR", msg)
        End Sub
    End Class

    Module PubFun
        ''' <summary>
        ''' Built when the module first initialises, before anything can assign dcTemp.
        ''' </summary>
        Public Logger As New _Logger()

        Public dcTemp As DirectCAD
        Public IsInverted As Boolean
        Public FattoreCalibrazioneFont As Single
        Public Const Pi As Double = 3.141592653589793
        ''' <summary>
        ''' Starting value for min/max searches: Box.Init and InitBox use it as inverted bounds, and
        ''' GetQBColor uses it as the first distance.
        ''' </summary>
        Public Const BIG As Double = 1.0E+30
        Public LPrt As rPrinter
        Public GloDXFFilter As rGloDXFFilter
        Private MinMemory As Long

        Public Sub FreeMemory()
            GC.Collect()
        End Sub

        ''' <summary>
        ''' Val reads the leading numeric part with "." as the decimal point regardless of culture,
        ''' so "12.5mm" gives 12.5 and text not starting with a number gives 0.
        ''' </summary>
        Public Function ConvDBL(value As String) As Double
            Return (Val(value))
        End Function

        ''' <summary>
        ''' With all three flags False the style stays 0, which is FontStyle.Regular.
        ''' </summary>
        Public Function CreateFont(fontName As String, fontSize As Single, isBold As Boolean, isItalic As Boolean, isStrikeout As Boolean) As Font
            'Font(String, Single, FontStyle)
            Dim _xitem As FontStyle
            If isBold Then _xitem = _xitem Or FontStyle.Bold
            If isItalic Then _xitem = _xitem Or FontStyle.Italic
            If isStrikeout Then _xitem = _xitem Or FontStyle.Strikeout
            Return New Font(fontName, fontSize, _xitem)
        End Function

        ''' <summary>
        ''' Sets the same inverted bounds as Box.Init through the function's implicit result
        ''' variable.
        ''' </summary>
        Public Function InitBox() As Box
            With InitBox
                .Max.X = -BIG : .Max.Y = -BIG : .Max.Z = -BIG
                .Min.X = BIG : .Min.Y = BIG : .Min.Z = BIG
            End With
        End Function

        ''' <summary>
        ''' The suffix index is the integer part of log base 1024: 1536 gives about 1.06, so place 1
        ''' and "1.5KB". The sign is reapplied afterwards, and a Long reaches at most place 6. Zero
        ''' is handled first because Log(0) is negative infinity.
        ''' </summary>
        Public Function BytesToString(byteCount As Long) As String

            Dim suf() As String = {"B", "KB", "MB", "GB", "TB", "PB", "EB"}
            If byteCount = 0 Then
                Return "0" & suf(0)
            End If
            Dim bytes As Long = Math.Abs(byteCount)
            Dim place As Integer = CInt(Math.Floor(Math.Log(CDbl(bytes), CDbl(1024))))
            Dim num As Double = Math.Round((bytes / Math.Pow(1024, place)), 1)
            Return CStr(Math.Sign(byteCount) * num) & suf(place)
        End Function

        ''' <summary>
        ''' Only ARGB components are compared, so a named colour and an unnamed one with equal
        ''' values count as equal, unlike Color's = operator.
        ''' </summary>
        Public Function ColorsEQ(c1 As Color, c2 As Color) As Boolean
            Return (c1.A = c2.A AndAlso c1.R = c2.R AndAlso c1.G = c2.G AndAlso c1.B = c2.B)

        End Function
        ''' <summary>
        ''' The line reaches the file only while debug logging is on.
        ''' </summary>
        Public Sub DebugMemory(ctx As String)
            Dim proc As Process = Process.GetCurrentProcess()
            Dim mem As String = "Memory: " & BytesToString(proc.WorkingSet64) & " Pmem:" & BytesToString(proc.PagedMemorySize64)
            Logger.Debug(ctx & " => " & mem)
        End Sub

        ''' <summary>
        ''' Checks whether (x_t, y_t) is within half of tol of the segment, measured vertically
        ''' rather than perpendicular to it, so steep segments accept a narrower band. A vertical
        ''' segment compares x distance instead and requires y_t within its y range. Example:
        ''' segment (0,0)-(10,10), point (5, 5.2), tol 1: yLine is 5, the difference 0.2 is below
        ''' 0.5, so it is a hit.
        ''' </summary>
        Public Function Intersect(x0 As Single, y0 As Single, x1 As Single, y1 As Single, x_t As Single, y_t As Single, tol As Single) As Boolean
            Dim hit As Boolean = False
            tol /= 2
            Dim yMin, yMax As Single
            If y0 <= y1 Then
                yMin = y0
                yMax = y1
            Else
                yMin = y1
                yMax = y0
            End If
            If x0 - x1 = 0 Then
                If Math.Abs(x_t - x0) < tol Then
                    hit = True
                Else
                    hit = False
                End If
                If y_t < yMin OrElse y_t > yMax Then
                    hit = False
                End If
            Else
                If x_t < Math.Min(x0, x1) OrElse x_t > Math.Max(x0, x1) Then
                    Return False
                End If
                Dim yLine As Single = (y1 - y0) / (x1 - x0) * (x_t - x0) + y0
                If Math.Abs(yLine - y_t) < tol Then
                    hit = True
                End If
                If yLine < yMin OrElse yLine > yMax Then
                    hit = False
                End If
            End If
            Return hit
        End Function

        ''' <summary>
        ''' Segno = 0 drops the sign. The value is nudged 0.00001 away from zero, so an exact half
        ''' such as 2.125 at ndc = 2 becomes 2.12501 and is no longer a tie. The text, formatted
        ''' with a looked-up prefix followed by ndc zeros, is read back as Double and rendered by
        ''' MathModule.ConvStr. One trailing looked-up character is then removed if more than one
        ''' character remains.
        ''' </summary>
        Public Function Fmt(v As Double, Optional ndc As Integer = 2, Optional Segno As Byte = 1) As String
            Dim decimals As Short = CShort(ndc)
            Dim s As String
            Dim number As Double
            If Segno = 0 Then
                number = Math.Abs(v)
            Else
                number = v
            End If
            s = MathModule.ConvStr(CDbl(Format(number + 0.00001 * Math.Sign(number), StringLookup.kc(24104) & New String("0"c, decimals))), 0)
            If Len(s) > 1 AndAlso Right(s, 1) = StringLookup.kc(31197) Then
                s = Mid(s, 1, Len(s) - 1)
            End If
            Return s
        End Function

        ''' <summary>
        ''' -2 is returned unchanged, and an exact QBColor match returns its index. Otherwise the
        ''' colour and all 16 QBColors go through RGB2CIExyz, and the index with the smallest
        ''' MathModule.Dist3 distance wins, the lower index on a tie.
        ''' </summary>
        Public Function GetQBColor(ByRef Rg As Integer) As Short
            Dim i As Object
            Dim red, green, blue, nearest As Integer
            If Rg = -2 Then
                Return -2
            End If
            For i = 0 To 15
                If QBColor(CInt(i)) = Rg Then
                    Return CShort(i)
                End If
            Next
            MathModule.GetRGB(Rg, red, green, blue)
            Dim current, target As cCIE
            Dim minDist, dist As Double
            target = RGB2CIExyz(CShort(red), CShort(green), CShort(blue))
            minDist = BIG
            For i = 0 To 15
                MathModule.GetRGB(QBColor(CInt(i)), red, green, blue)
                current = RGB2CIExyz(CShort(red), CShort(green), CShort(blue))
                dist = MathModule.Dist3(current.x, current.y, current.z, target.x, target.y, target.z)
                If dist < minDist Then
                    minDist = dist
                    nearest = CInt(i)
                End If
            Next
            Return CShort(nearest)
        End Function

        ''' <summary>
        ''' Linear weighting of 0–255 channel values with no gamma step. White gives x ≈ 242.5, y =
        ''' 255, z ≈ 277.7, since the rows sum to 0.951, 1.000 and 1.089.
        ''' </summary>
        Public Function RGB2CIExyz(ByRef R As Short, ByRef G As Short, ByRef B As Short) As cCIE
            Dim c As cCIE
            c.x = 0.431 * R + 0.342 * G + 0.178 * B
            c.y = 0.222 * R + 0.707 * G + 0.071 * B
            c.z = 0.02 * R + 0.13 * G + 0.939 * B
            Return c
        End Function

        ''' <summary>
        ''' Each dark index 1–6 maps to the same value as its bright counterpart 9–14. Values
        ''' outside 0–15, including -2, pass through unchanged.
        ''' </summary>
        Public Function VB2ACADColor(ByRef VBColor As Short) As Short
            Dim acadColor As Short
            Select Case VBColor
                Case 0
                    acadColor = 250
                Case 15
                    acadColor = 7
                Case 7
                    acadColor = 9
                Case 8
                    acadColor = 8
                Case 9
                    acadColor = 5
                Case 10
                    acadColor = 3
                Case 11
                    acadColor = 4
                Case 12
                    acadColor = 1
                Case 13
                    acadColor = 6
                Case 14
                    acadColor = 2
                Case 1
                    acadColor = 5
                Case 2
                    acadColor = 3
                Case 3
                    acadColor = 4
                Case 4
                    acadColor = 1
                Case 5
                    acadColor = 6
                Case 6
                    acadColor = 2
                Case Else
                    acadColor = VBColor
            End Select
            Return acadColor
        End Function

        ''' <summary>
        ''' Ranges fold into the bright indexes, so a round trip brightens dark colours: 4 becomes 1
        ''' in VB2ACADColor and 12 here. Values outside 0–255 match no case and return 0.
        ''' </summary>
        Public Function ConvColor(ByRef Colore As Integer) As Integer
            Dim vbColor As Integer
            Select Case Colore
                Case 10 To 39
                    vbColor = 12
                Case 40 To 69
                    vbColor = 14
                Case 70 To 119
                    vbColor = 10
                Case 120 To 149
                    vbColor = 11
                Case 150 To 199
                    vbColor = 9
                Case 200 To 249
                    vbColor = 13
                Case 250
                    vbColor = 0
                Case 7, 255
                    vbColor = 15
                Case 9, 251, 252
                    vbColor = 7
                Case 8, 253, 254
                    vbColor = 8
                Case 5
                    vbColor = 9
                Case 3
                    vbColor = 10
                Case 4
                    vbColor = 11
                Case 1
                    vbColor = 12
                Case 6
                    vbColor = 13
                Case 2
                    vbColor = 14
                Case 0
                    vbColor = 0
            End Select
            Return vbColor
        End Function

    End Module
End Namespace
