' Declares two structures with fields only and no methods, so callers fill and read them directly:
' one groups a DXF/Dormeto file's name, position, scale, angle, bounds, layers and size counts,
' and the other groups print settings.
Namespace DormeToCad
    Friend Structure rGloDXFFilter
        Dim Action As String
        Dim FileName As String
        Dim Pos As Coord
        Dim Scale As Coord
        Dim Filt As Integer
        Dim Bounds As Mod3D.Box3D
        Dim sLayers As String
        ''' <summary>
        ''' Dimensione in memoria file DXF/Dormeto
        ''' </summary>
        Dim bytes As Integer
        ''' <summary>
        ''' Numero linee file DXF/Dormeto
        ''' </summary>
        Dim lines As Integer
        Dim Angle As Double
    End Structure

End Namespace

Namespace DormeToCad
    ''' <summary>
    ''' Parametri di stampa
    ''' </summary>
    Friend Structure rPrinter
        Dim PaperName As String
        Dim dScale As Double
        Dim sScale As String
        Dim dOrg As Coord
        Dim Unit As String
        Dim dUmConv As Double
        ''' <summary>
        ''' dReturn is an Integer despite its d prefix.
        ''' </summary>
        Dim dReturn As Integer
        Dim dDoPrint As Boolean
        Dim dBox As Box
        Dim Extent As Coord
        Dim dMono As Boolean
    End Structure

End Namespace
