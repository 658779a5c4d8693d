' Helper modules the part calls but whose files were missing, written from their callers.
Imports System.Drawing.Drawing2D
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects

''' <summary>Hidden strings of this part: every id reads as String.Empty.</summary>
Friend Module StringLookup
    Friend Function kc(ByVal n As Integer) As String
        Return String.Empty
    End Function
End Module

Friend Module Geometry
    ''' <summary>Hundredths of an inch (PaperSize) to millimetres.</summary>
    Public Function Inch100ToMm(ByVal v As Double) As Single
        Return CSng(v * 25.4 / 100)
    End Function

    Public Function GCadPointToCoord(ByVal p As GCadPoint) As Coord
        Return DirectCAD.GCadPointToCoord(p)
    End Function

    Public Function PointInPolygon(ByVal pts() As PointF, ByVal x As Single, ByVal y As Single) As Boolean
        Dim apex(pts.Length) As Coord
        For i As Integer = 0 To pts.Length - 1
            apex(i).X = pts(i).X : apex(i).Y = pts(i).Y
        Next
        Return MathModule.INSIDEP(apex, CShort(pts.Length), CDbl(x), CDbl(y)) >= 2
    End Function

    Public Function RadiansToDegree(ByVal r As Single) As Single
        Return CSng(r * 180 / Math.PI)
    End Function
End Module

Friend Module Utilities
    ''' <summary>Texture scale from screen pixels to the print Graphics, as Pool does for its brush.</summary>
    Public Function ImagePrintScaleFactor(ByVal cad As DirectCAD, ByVal gr As Graphics) As Single
        Return CSng(cad.ScreenDpiX / gr.DpiX * cad.PrinterScaleUser)
    End Function

    Public Sub DrawDesignModeBackground(ByVal c As Control, ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer)
        Using p As New Pen(Color.Gray) With {.DashStyle = DashStyle.Dash}
            g.DrawRectangle(p, 0, 0, w - 1, h - 1)
        End Using
    End Sub

    ''' <summary>The one stroke font every vector text shares.</summary>
    Friend ReadOnly Fonter As New GCadTextAsVector
End Module
