' Converts a mouse event's pixel position on the CAD canvas into drawing coordinates, delegating X
' and Y separately to the active document's pixel-to-point conversions.
Imports Dormeto.xDirectCad

Module Module_CadInteractions

    Public Function GetCadTransposedMouseX(vd As Dormeto.xDirectCad.Canvas, eventArgs As System.Windows.Forms.MouseEventArgs) As Double
        Return vd.ActiveDocument.xPixToPt(eventArgs.X)

    End Function

    Public Function GetCadTransposedMouseY(vd As Dormeto.xDirectCad.Canvas, eventArgs As System.Windows.Forms.MouseEventArgs) As Double
        Return vd.ActiveDocument.yPixToPt(eventArgs.Y)

    End Function


End Module
