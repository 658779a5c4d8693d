 
''' <summary>
''' Four serializable drawing shapes each keep two PointF corners plus colours and thickness, and
''' find(x, y) tells whether a point hits the shape. MyText, Myrect and MyCirc turn the two points
''' into a bounding rectangle, whatever corner order they came in, and test it for overlap with a
''' 1x1 rectangle at the point. MyLine instead measures how far the point strays from the segment.
''' </summary>
<Serializable>
Public Class MyText


    Public P1 As PointF
    Public P2 As PointF
    Public ColoreSfondo As System.Drawing.Color
    Public ColoreLinea As System.Drawing.Color
    Public Spessore As Integer
    Public Trasparenza As Single
    Public Testo As String
    Public Fnt As String
    Public Htesto As Integer = 8
    Public Function find(x, y) As Boolean
        Dim xx As Single, yy As Single, w As Single, h As Single


        ' The two points become a top-left corner plus an absolute size, so P1=(10,20) and
        ' P2=(4,5) give the rectangle (4,5,6,15).
        xx = P1.X
        If P2.X < xx Then
            xx = P2.X
        End If
        yy = P1.Y
        If P2.Y < yy Then
            yy = P2.Y
        End If
        w = P2.X - P1.X
        If w < 0 Then w = w * -1
        h = P2.Y - P1.Y
        If h < 0 Then h = h * -1
        Dim r As New RectangleF(xx, yy, w, h)
        Return r.IntersectsWith(New RectangleF(x, y, 1, 1))
    End Function
End Class
<Serializable>
Public Class MyLine

    Public P1 As PointF
    Public P2 As PointF
    Public ColoreLinea As System.Drawing.Color
    Public Spessore As Integer
    Public Function find(x, y) As Boolean
        Dim d1, d2, d3 As Single
        d1 = Math.Sqrt((x - P1.X) ^ 2 + (y - P1.Y) ^ 2)
        d2 = Math.Sqrt((x - P2.X) ^ 2 + (y - P2.Y) ^ 2)
        d3 = Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2)

        ' d1+d2 equals d3 only on the segment. With P1=(0,0) and P2=(10,0), the point (5,1) gives
        ' about 10.2-10=0.2 and hits, while (5,3) gives about 1.66 and misses.
        Return ((d1 + d2) - d3) < 1
    End Function
End Class

<Serializable>
Public Class Myrect

    Public P1 As PointF
    Public P2 As PointF
    Public ColoreSfondo As System.Drawing.Color
    Public ColoreLinea As System.Drawing.Color
    Public Trasparenza As Single
    Public Spessore As Integer
    Public Function find(x, y) As Boolean
        ' Min and Abs build the same corner-independent rectangle as MyText.find, in one step.
        Dim r As New RectangleF(Math.Min(P1.X, P2.X), Math.Min(P1.Y, P2.Y), Math.Abs(P2.X - P1.X), Math.Abs(P2.Y - P1.Y))
        Return r.IntersectsWith(New RectangleF(x, y, 1, 1))
    End Function
End Class
<Serializable>
Public Class MyCirc
    Public P1 As PointF
    Public P2 As PointF
    Public ColoreSfondo As System.Drawing.Color
    Public ColoreLinea As System.Drawing.Color
    Public Trasparenza As Single
    Public Spessore As Integer
    Public Function find(x, y) As Boolean

        Dim xx As Single, yy As Single, w As Single, h As Single

        xx = P1.X
        If P2.X < xx Then
            xx = P2.X
        End If
        yy = P1.Y
        If P2.Y < yy Then
            yy = P2.Y
        End If
        w = P2.X - P1.X
        If w < 0 Then w = w * -1
        h = P2.Y - P1.Y
        If h < 0 Then h = h * -1
        ' The hit area is the full bounding rectangle of P1 and P2.
        Dim r As New RectangleF(xx, yy, w, h)
        Return r.IntersectsWith(New RectangleF(x, y, 1, 1))
    End Function
End Class
