' Small records the engine declares but whose files were missing, written from their callers.
Namespace DormeToCad.Objects
    ''' <summary>Result of OnGrip / MouseOnGrip: Valid when a grip was hit, ObjIdx = list index, VertIdx = vertex of the object.</summary>
    Public Structure GripResult
        Public Valid As Boolean
        Public ObjIdx As Integer
        Public VertIdx As Integer
        Public ObjID As Integer
        Public Dist As Double
    End Structure
End Namespace

Namespace DormeToCad
    ''' <summary>World extents of the object list (CalculateMaxExtends).</summary>
    Public Structure ExtentsBounds
        Public Xmin As Double, XMax As Double, Ymin As Double, YMax As Double
    End Structure

    ''' <summary>Point list filled by DirectCAD.AddPt from index 1.</summary>
    Friend Structure RkObj
        Public npt As Integer
        Public PT() As Coord
    End Structure

    Friend Class RectXOR
    End Class

    Friend Structure cCIE
        Public x As Double, y As Double, z As Double
    End Structure

    Friend Module Mod3D
        Friend Structure Box3D
            Public xmin As Double, ymin As Double, xmax As Double, ymax As Double
        End Structure
    End Module
End Namespace

''' <summary>Clip area in pixels for MathModule.DrawClipCircle.</summary>
Friend Structure ClipBox
    Public xmin As Single, ymin As Single, xmax As Single, ymax As Single
End Structure
