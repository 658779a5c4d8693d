' Reads and writes DXF drawing files as plain text through one VB file number, where each item is
' a pair of lines: a group code line, then a value line. For reading, dxRead takes one pair and
' moves CurLine on by two. dxSeek, dxRetreiveLayers and GetExtents loop over dxRead, while
' dxJumpToLine skips pairs itself. dxRetreiveLayers reopens the file and skips forward again so
' the caller's position is kept. For writing, build the layer list with AddLayer, then call
' OpenForOutput, WriteHeader, any entity writers, WriteEOF and CloseFile in that order, because
' WriteHeader opens the ENTITIES section that WriteEOF closes.
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects

Public Class DXF
    ''' <summary>
    ''' One layer-table entry: the name as stored by AddLayer and the number written as its group 62
    ''' colour.
    ''' </summary>
    Private Structure DXFLayer
        Public Name As String
        Public AcadColor As Integer
    End Structure

    ''' <summary>
    ''' VB file number of the open file; 0 means no file is open, and the readers and writers check
    ''' it and do nothing on 0.
    ''' </summary>
    Private hDXF As Integer
    ''' <summary>
    ''' The layer list is used 1-based: index 0 is allocated but never filled, and the upper bound
    ''' equals LCount because each growth is a ReDim to LCount.
    ''' </summary>
    Private Layers() As DXFLayer
    ''' <summary>
    ''' Number of stored layers, which is also the highest used index of Layers.
    ''' </summary>
    Private LCount As Integer

    ''' <summary>
    ''' Path of the last opened file, kept so dxRetreiveLayers can reopen it from the start.
    ''' </summary>
    Private mOpenedFile As String

    ''' <summary>
    ''' Set by WritePolyLine_BEGIN and read by each later WritePolyLine_VERTEX, so it stays in force
    ''' until the next BEGIN.
    ''' </summary>
    Private IsBSPL As Boolean
    ''' <summary>
    ''' Layer name used by the entity writers when no Layer argument is passed, and always used by
    ''' WritePolyLine_VERTEX.
    ''' </summary>
    Public CurrentLayer As String
    ''' <summary>
    ''' When True, LINE, POINT, CIRCLE, ARC and VERTEX records also get their Z groups (30, and 31
    ''' for a line end); text records never do.
    ''' </summary>
    Public Save3DCoordinate As Boolean
    Public ThickNess As Double
    ''' <summary>
    ''' Lines read since the file was opened for input, advanced here only in steps of two, so it
    ''' stays even after OpenForInput sets it to 0.
    ''' </summary>
    Public CurLine As Integer
    ''' <summary>
    ''' Z value that WritePoint writes in place of a zero Z when 3D coordinates are on.
    ''' </summary>
    Public ZPoint As Double
    ''' <summary>
    ''' Drops every layer and starts again with layer 0 at colour 255. ReDim to 0 keeps a one-slot
    ''' array, so the next AddLayer can grow it to index 1.
    ''' </summary>
    Public Sub ClearLayers()
        LCount = 0
        ReDim Layers(LCount)
        AddLayer("0", 255)
    End Sub
    ''' <summary>
    ''' Names are normalised first, so "A B.C" is stored as "A_BC". Matching against existing names
    ''' ignores case, and a match only replaces the colour, so the first spelling of the name is
    ''' kept.
    ''' </summary>
    Public Sub AddLayer(ByVal Name As String, ByRef AcadColor As Long)
        Dim i As Integer
        ' Add a new layer to the internal layers collection
        ' If the name already exists then just update the color
        ' because only unique names are allowable
        Name = Replace(Name, " ", "_")
        Name = Replace(Name, ".", "")
        For i = 1 To LCount
            If UCase(Layers(i).Name) = UCase(Name) Then
                Layers(i).AcadColor = AcadColor
                Exit Sub
            End If
        Next
        LCount = LCount + 1
        ReDim Preserve Layers(LCount)
        Layers(LCount).Name = Name
        Layers(LCount).AcadColor = AcadColor

    End Sub

    ''' <summary>
    ''' Path passed to the last Open call; CloseFile does not clear it.
    ''' </summary>
    Public ReadOnly Property CurFileOpen() As String
        Get
            CurFileOpen = mOpenedFile
        End Get

    End Property

    ''' <summary>
    ''' Returns the default False when no file is open; otherwise it reports whether the input file
    ''' is at its end.
    ''' </summary>
    Public Function dxEOF() As Boolean
        If hDXF = 0 Then
            Exit Function
        End If
        dxEOF = EOF(hDXF)
    End Function


    ''' <summary>
    ''' Skips pairs of lines from the current position until CurLine equals NumLine exactly. At
    ''' least one pair is read, and a target that is odd or not ahead of CurLine is never matched,
    ''' so reading then runs to the end of the file. Example: after OpenForInput, a NumLine of 6
    ''' reads three pairs (2, 4, 6).
    ''' </summary>
    Public Sub dxJumpToLine(ByRef NumLine As Integer)
        Dim S As String
        If hDXF = 0 Then Exit Sub
        If NumLine > 0 Then
            Do
                S = LineInput(hDXF)
                S = LineInput(hDXF)
                CurLine = CurLine + 2
            Loop Until NumLine = CurLine OrElse dxEOF()
        End If
    End Sub


    ''' <summary>
    ''' Searches forward from the current position for the table name LAYER, so the caller must not
    ''' already be past it. Each group 0 hands the name and colour gathered so far to AddLayer. The
    ''' file is then reopened and advanced to the saved line.
    ''' </summary>
    Public Sub dxRetreiveLayers()
        ' Retreive all the layers from a DXF file
        ' from the LAYER table in the TABLES section of the DXF file.

        Dim Group As Integer
        Dim Value As String
        Dim LayerName As String
        Dim SaveLine As Integer
        Dim ColorVal As Integer

        LayerName = ""
        SaveLine = CurLine

        dxSeek(2, "LAYER")
        Do While Not dxEOF()
            dxRead(Group, Value)

            'Retrieve the value
            If Group = 0 Then
                ' The first group 0 after the table header comes before any name has been read, so
                ' nothing is added for it.
                If Len(LayerName) = 0 Then
                    'Do Nothing
                Else
                    AddLayer(LayerName, ColorVal)
                End If

            End If
            If Group = 2 Then LayerName = Value
            ' ColorVal carries over, so a layer with no 62 group takes the previous layer's
            ' colour. The stored value is the raw group 62 colour number.
            If Group = 62 Then ColorVal = CInt(Value)
            ' The group 0 that carries ENDTAB has already handed the last layer to AddLayer above,
            ' which is why this check comes after that step.
            If Group = 0 Then
                ' Reaching the end of the LAYER table or the next SECTION heading ends the layers.
                If Value = "ENDTAB" OrElse Value = "SECTION" Then
                    'Exit the havin just read a section heading
                    Exit Do
                End If
            End If
        Loop

        ' Adds the last name again; AddLayer finds the duplicate and just rewrites the same
        ' colour. If the loop reached the end of the file without an ENDTAB, this call is what
        ' stores the last layer.
        If Len(LayerName) = 0 Then
            'Do Nothing
        Else
            AddLayer(LayerName, ColorVal)
        End If


        ' Reopening sets CurLine to 0, and dxJumpToLine then rereads pairs up to SaveLine. With a
        ' SaveLine of 0 nothing is skipped and reading restarts at the top.
        OpenForInput(mOpenedFile)
        dxJumpToLine(SaveLine)
    End Sub


    ''' <summary>
    ''' Reads pair by pair until both the group code and the value match, leaving the file just
    ''' after the matching pair. Values are compared as read, spaces included. If no pair matches,
    ''' the file is left at its end.
    ''' </summary>
    Public Sub dxSeek(ByRef Group As Integer, ByRef Value As String)
        ' Reposition DXF file to line with group and value
        Dim tGroup As Integer
        Dim tValue As String
        Do Until dxEOF()
            dxRead(tGroup, tValue)
            If tGroup = Group Then
                If tValue = Value Then
                    'Found It !
                    Exit Do
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Each name gets a leading separator, so layers "0" and "WALLS" give "|0|WALLS"; splitting on
    ''' "|" yields an empty first element.
    ''' </summary>
    Public Function GetLayers() As String
        Dim i As Integer

        GetLayers = ""
        For i = 1 To LCount
            GetLayers = GetLayers & "|" & Layers(i).Name
        Next
    End Function

    ''' <summary>
    ''' Starts from a reversed box (minimums 1E+30, maximums -1E+30), so the first coordinate read
    ''' sets both ends; if no coordinate is read, the box stays reversed. It seeks forward to
    ''' ENTITIES and reads to the end of the file without restoring the position.
    ''' </summary>
    Public Sub GetExtents(ByRef xmin As Double _
            , ByRef ymin As Double _
            , ByRef zmin As Double _
            , ByRef xmax As Double _
            , ByRef ymax As Double _
            , ByRef zmax As Double)

        Dim Group As Integer
        Dim Value As String
        Dim Coordinate As Double
        Dim FoundEntity As Boolean

        xmin = 1.0E+30
        ymin = 1.0E+30
        zmin = 1.0E+30
        xmax = -1.0E+30
        ymax = -1.0E+30
        zmax = -1.0E+30

        dxSeek(2, "ENTITIES")
        Do While Not dxEOF()
            dxRead(Group, Value)
            ' Each group 0 starts a new object and decides whether its coordinate groups count.
            ' Only the nine listed names switch counting on, and any other name switches it off
            ' until the next listed one.
            If Group = 0 Then
                Select Case Value
                    Case "LWPOLYLINE", "POINT", "TEXT", "MTEXT", "3DFACE", "ARC", "VERTEX", "LINE", "POLYLINE"
                        FoundEntity = True
                    Case Else
                        FoundEntity = False
                End Select
            Else
                If FoundEntity Then

                    Select Case Group
                        ' Groups 10 to 19 are all X values, second points such as 11 included, so
                        ' a LINE from (0,0) to (5,-2) widens X to 0..5 and Y to -2..0. Values
                        ' beyond plus or minus 1E+10 are skipped with Continue Do, which only
                        ' moves on to the next pair.
                        Case 10 To 19
                            Coordinate = ConvDBL(Value)
                            If Coordinate < -10000000000.0# Then Continue Do
                            If Coordinate > 10000000000.0# Then Continue Do
                            xmin = Min(xmin, Coordinate)
                            xmax = Max(xmax, Coordinate)
                        Case 20 To 29
                            Coordinate = ConvDBL(Value)
                            If Coordinate < -10000000000.0# Then Continue Do
                            If Coordinate > 10000000000.0# Then Continue Do
                            ymin = Min(ymin, Coordinate)
                            ymax = Max(ymax, Coordinate)
                        Case 30 To 39
                            Coordinate = ConvDBL(Value)
                            If Coordinate < -10000000000.0# Then Continue Do
                            If Coordinate > 10000000000.0# Then Continue Do
                            zmin = Min(zmin, Coordinate)
                            zmax = Max(zmax, Coordinate)
                    End Select
                End If
            End If
        Loop


    End Sub


    Public Function QBColorToAutoCADColor(ByRef Color As Integer) As Integer
        QBColorToAutoCADColor = VB2ACADColor(GetQBColor(Color))
    End Function

    ''' <summary>
    ''' Each item spans two lines, code then value, so both are read together and CurLine moves by
    ''' two. CInt accepts the leading spaces of a code line such as "  0", while Value keeps its
    ''' spaces. With no file open, Group and Value are left unchanged.
    ''' </summary>
    Public Sub dxRead(ByRef Group As Integer, ByRef Value As String)

        Dim tmp As String

        If hDXF = 0 Then Exit Sub
        tmp = LineInput(hDXF)

        Value = LineInput(hDXF)

        Group = CInt(tmp)
        CurLine = CurLine + 2
    End Sub

    ''' <summary>
    ''' Closes the ENTITIES section opened by WriteHeader and writes the end marker; the file stays
    ''' open until CloseFile.
    ''' </summary>
    Public Sub WriteEOF()
        If hDXF = 0 Then Exit Sub
        PrintLine(hDXF, "  0")
        PrintLine(hDXF, "ENDSEC")
        PrintLine(hDXF, "  0")
        PrintLine(hDXF, "EOF")
    End Sub

    ''' <summary>
    ''' Call right after OpenForOutput and after all layers are added, because Headre writes the
    ''' layer table from the list as it is at that moment. Afterwards the ENTITIES section is left
    ''' open for the entity writers.
    ''' </summary>
    Public Sub WriteHeader(ByRef xmin As Double _
            , ByRef ymin As Double _
            , ByRef zmin As Double _
            , ByRef xmax As Double _
            , ByRef ymax As Double _
            , ByRef zmax As Double)

        If hDXF = 0 Then Exit Sub

        Headre(hDXF, xmin, ymin, zmin, xmax, ymax, zmax)
        PrintLine(hDXF, "0")
        PrintLine(hDXF, "SECTION")
        PrintLine(hDXF, "2")
        PrintLine(hDXF, "ENTITIES")
    End Sub

    ''' <summary>
    ''' Writes the HEADER section with the extents passed in, then the TABLES section with a fixed
    ''' linetype table and a layer table built from Layers.
    ''' </summary>
    Private Sub Headre(hF As Integer, ByRef xmin As Double _
            , ByRef ymin As Double _
            , ByRef zmin As Double _
            , ByRef xmax As Double _
            , ByRef ymax As Double _
            , ByRef zmax As Double)

        PrintLine(hF, "0")
        PrintLine(hF, "SECTION")
        PrintLine(hF, "2")
        PrintLine(hF, "HEADER")
        PrintLine(hF, "9")
        PrintLine(hF, "$EXTMIN")
        PrintLine(hF, "10")
        PrintLine(hF, "       " & ConvStr(xmin, 0))
        PrintLine(hF, "20")
        PrintLine(hF, "       " & ConvStr(ymin, 0))
        PrintLine(hF, "30")
        PrintLine(hF, "       " & ConvStr(zmin, 0))
        PrintLine(hF, "9")
        PrintLine(hF, "$EXTMAX")
        PrintLine(hF, "10")
        PrintLine(hF, "       " & ConvStr(xmax, 0))
        PrintLine(hF, "20")
        PrintLine(hF, "       " & ConvStr(ymax, 0))
        PrintLine(hF, "30")
        PrintLine(hF, "       " & ConvStr(zmax, 0))
        PrintLine(hF, "9")
        PrintLine(hF, "$WORLDVIEW")
        PrintLine(hF, "70")
        PrintLine(hF, "1")
        PrintLine(hF, "0")
        PrintLine(hF, "ENDSEC")
        PrintLine(hF, "0")
        PrintLine(hF, "SECTION")
        PrintLine(hF, "2")
        PrintLine(hF, "TABLES")
        PrintLine(hF, "0")
        PrintLine(hF, "TABLE")
        PrintLine(hF, "2")
        PrintLine(hF, "LTYPE")
        ' Here group 70 is the table's entry count, matching the nine LTYPE entries that follow.
        PrintLine(hF, "70")
        PrintLine(hF, "9")
        ' Each linetype gives a description (3), alignment 65 (ASCII 'A') in 72, the element count
        ' in 73 and the total length in 40. One 49 follows per element: positive for a dash,
        ' negative for a gap, 0 for a dot. The total is the sum of absolute lengths, here 0.5 +
        ' 0.25 = 0.75.
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "TRATTEGGIATA")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "__ __ __ __ __ __ __ __ __ __ __ __ __ __ __")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "2")
        PrintLine(hF, "40")
        PrintLine(hF, "0.75")
        PrintLine(hF, "49")
        PrintLine(hF, "0.5")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "NASCOSTA")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "_ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "2")
        PrintLine(hF, "40")
        PrintLine(hF, "0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0.125")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.125")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "LINEA-LINEETTA")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "____ _ ____ _ ____ _ ____ _ ____ _ ____ _ __")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        ' Four elements: 1.25 + 0.25 + 0.25 + 0.25 gives the total of 2.
        PrintLine(hF, "4")
        PrintLine(hF, "40")
        PrintLine(hF, "2")
        PrintLine(hF, "49")
        PrintLine(hF, "1.25")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "LINEA-LINNETTE")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "_____ _ _ _____ _ _ _____ _ _ _____ _ _ ____")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "6")
        PrintLine(hF, "40")
        PrintLine(hF, "2.5")
        PrintLine(hF, "49")
        PrintLine(hF, "1.25")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "PUNTEGGIATA")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "............................................")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "2")
        PrintLine(hF, "40")
        PrintLine(hF, "0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "TRATTO-PUNTO")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "__ . __ . __ . __ . __ . __ . __ . __ . __ .")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "4")
        PrintLine(hF, "40")
        PrintLine(hF, "1.0")
        PrintLine(hF, "49")
        PrintLine(hF, "0.5")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "CONFINE")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "__ __ . __ __ . __ __ . __ __ . __ __ . __ _")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "6")
        ' Six elements: 0.5 + 0.25 + 0.5 + 0.25 + 0 + 0.25 gives the total of 1.75.
        PrintLine(hF, "40")
        PrintLine(hF, "1.75")
        PrintLine(hF, "49")
        PrintLine(hF, "0.5")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0.5")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "TRATTO-PUNTI")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "__ . . __ . . __ . . __ . . __ . . __ . . __")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "6")
        PrintLine(hF, "40")
        PrintLine(hF, "1.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0.5")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "49")
        PrintLine(hF, "0")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.25")
        PrintLine(hF, "0")
        PrintLine(hF, "LTYPE")
        PrintLine(hF, "2")
        PrintLine(hF, "PUNTI2")
        PrintLine(hF, "70")
        PrintLine(hF, "0")
        PrintLine(hF, "3")
        PrintLine(hF, "chiusa")
        PrintLine(hF, "72")
        PrintLine(hF, "65")
        PrintLine(hF, "73")
        PrintLine(hF, "2")
        PrintLine(hF, "40")
        PrintLine(hF, "0.1")
        PrintLine(hF, "49")
        PrintLine(hF, "0.05")
        PrintLine(hF, "49")
        PrintLine(hF, "-0.05")
        PrintLine(hF, "0")
        PrintLine(hF, "ENDTAB")
        PrintLine(hF, "0")
        PrintLine(hF, "TABLE")
        PrintLine(hF, "2")
        PrintLine(hF, "LAYER")
        ' The layer table's count is written as 4 whatever the number of layers listed below.
        PrintLine(hF, "70")
        PrintLine(hF, "4")
        Dim i As Integer
        ' Length - 1 equals LCount because index 0 is unused, so every stored layer is written.
        ' Each gets flags 0, its colour padded by four spaces and linetype CONTINUOUS.
        For i = 1 To Layers.Length - 1
            PrintLine(hF, "0")
            PrintLine(hF, "LAYER")
            PrintLine(hF, "2")
            PrintLine(hF, Layers(i).Name)
            PrintLine(hF, "70")
            PrintLine(hF, "0")
            PrintLine(hF, "62")
            PrintLine(hF, "    " & CStr(Layers(i).AcadColor))
            PrintLine(hF, "6")
            PrintLine(hF, "CONTINUOUS")
        Next
        PrintLine(hF, "0")
        PrintLine(hF, "ENDTAB")
        PrintLine(hF, "0")
        PrintLine(hF, "ENDSEC")
    End Sub
    Public Sub CloseFile()
        ' hDXF is cleared after closing, and CurLine is reset.
        If hDXF > 0 Then FileClose(hDXF)
        hDXF = 0
        CurLine = 0
    End Sub

    ''' <summary>
    ''' Any open file is closed first, then a free file number is taken; Output mode creates the
    ''' file or empties it. CurLine is reset only through that CloseFile call.
    ''' </summary>
    Public Sub OpenForOutput(ByRef FileName As String)
        If hDXF > 0 Then CloseFile()
        hDXF = FreeFile()
        FileOpen(hDXF, FileName, OpenMode.Output)
        mOpenedFile = FileName
    End Sub

    ''' <summary>
    ''' CurLine is set to 0 even when no file was open before; dxJumpToLine and dxRetreiveLayers
    ''' rely on this to count from the top.
    ''' </summary>
    Public Sub OpenForInput(ByRef FileName As String)
        If hDXF > 0 Then CloseFile()
        hDXF = FreeFile()
        FileOpen(hDXF, FileName, OpenMode.Input)
        mOpenedFile = FileName
        CurLine = 0
    End Sub

    ''' <summary>
    ''' Append mode writes after the file's existing last line; nothing of the header or ENTITIES
    ''' opening is written here.
    ''' </summary>
    Public Sub OpenForAppend(ByRef FileName As String)
        If hDXF > 0 Then CloseFile()
        hDXF = FreeFile()
        FileOpen(hDXF, FileName, OpenMode.Append)
        mOpenedFile = FileName
    End Sub

    ''' <summary>
    ''' -2 marks that no Color was passed. A passed colour is written only when above 0, so 0 or a
    ''' negative value leaves the LINE without a group 62. The start point goes in 10/20/30 and the
    ''' end point in 11/21/31, the Z groups only when Save3DCoordinate is on.
    ''' </summary>
    Public Sub WriteLine_Renamed(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef z2 As Double, Optional ByRef Layer As Object = Nothing, Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String

        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "LINE")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            If Color > 0 Then
                PrintLine(hDXF, "62")
                PrintLine(hDXF, "   " & CStr(col))
            End If
        End If
        PrintThickness()

        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x1, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y1, 0))
        If Save3DCoordinate Then
            PrintLine(hDXF, "30")
            PrintLine(hDXF, ConvStr(z1, 0))
        End If
        PrintLine(hDXF, "11")
        PrintLine(hDXF, ConvStr(x2, 0))
        PrintLine(hDXF, "21")
        PrintLine(hDXF, ConvStr(y2, 0))
        If Save3DCoordinate Then
            PrintLine(hDXF, "31")
            PrintLine(hDXF, ConvStr(z2, 0))
        End If
    End Sub

    ''' <summary>
    ''' Ends the vertex sequence started by WritePolyLine_BEGIN; it goes after the last
    ''' WritePolyLine_VERTEX.
    ''' </summary>
    Public Sub WritePolyLine_END()

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "SEQEND")
    End Sub

    ''' <summary>
    ''' Always written on CurrentLayer, not on a Layer passed to WritePolyLine_BEGIN. When the last
    ''' BEGIN had IsBSpLine set, each vertex carries flag 32, which the DXF standard reads as a 3D
    ''' polyline vertex, in step with the polyline's flag 8.
    ''' </summary>
    Public Sub WritePolyLine_VERTEX(ByRef x1 As Double, ByRef y1 As Double, ByRef z1 As Double)
        If hDXF = 0 Then Exit Sub

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "VERTEX")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, CurrentLayer)

        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x1, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y1, 0))
        If Save3DCoordinate Then
            PrintLine(hDXF, "30")
            PrintLine(hDXF, ConvStr(z1, 0))
        End If
        If IsBSPL Then
            PrintLine(hDXF, "70")
            PrintLine(hDXF, "   32")
        End If

    End Sub

    ''' <summary>
    ''' Unlike LINE, any passed colour is written, 0 and negatives included. With Save3DCoordinate
    ''' on, a Z of exactly 0 is replaced by ZPoint; because z is ByRef, a variable the caller passed
    ''' also becomes ZPoint.
    ''' </summary>
    Public Sub WritePoint(ByRef x As Double, ByRef y As Double, ByRef z As Double, Optional ByRef Layer As Object = Nothing, Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String
        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "POINT")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            PrintLine(hDXF, "62")
            PrintLine(hDXF, "   " & CStr(col))
        End If
        PrintThickness()

        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y, 0))
        If Save3DCoordinate Then
            If z = 0.0# Then
                z = ZPoint
            End If
            PrintLine(hDXF, "30")
            PrintLine(hDXF, ConvStr(z, 0))
        End If
    End Sub

    ''' <summary>
    ''' Writes the centre in 10/20 (plus 30) and the radius in 40. The colour follows the same
    ''' above-0 rule as LINE, and PrintThickness is not called here.
    ''' </summary>
    Public Sub WriteCircle(ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef Radius As Double, Optional ByRef Layer As Object = Nothing, Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String

        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "CIRCLE")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            If Color > 0 Then
                PrintLine(hDXF, "62")
                PrintLine(hDXF, "   " & CStr(col))
            End If
        End If
        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y, 0))
        If Save3DCoordinate Then
            PrintLine(hDXF, "30")
            PrintLine(hDXF, ConvStr(z, 0))
        End If
        PrintLine(hDXF, "40")
        PrintLine(hDXF, ConvStr(Radius, 0))
    End Sub

    ''' <summary>
    ''' Same centre, radius and colour rules as WriteCircle. Groups 50 and 51 carry the start and
    ''' end angles as given, which DXF reads as degrees measured counterclockwise.
    ''' </summary>
    Public Sub WriteArc(ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef Radius As Double, ByRef StartAngle As Double, ByRef EndAngle As Double, Optional ByRef Layer As Object = Nothing, Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String

        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "ARC")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            If Color > 0 Then
                PrintLine(hDXF, "62")
                PrintLine(hDXF, "   " & CStr(col))
            End If
        End If

        PrintThickness()

        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y, 0))
        If Save3DCoordinate Then
            PrintLine(hDXF, "30")
            PrintLine(hDXF, ConvStr(z, 0))
        End If
        PrintLine(hDXF, "40")
        PrintLine(hDXF, ConvStr(Radius, 0))
        PrintLine(hDXF, "50")
        PrintLine(hDXF, ConvStr(StartAngle, 0))
        PrintLine(hDXF, "51")
        PrintLine(hDXF, ConvStr(EndAngle, 0))

    End Sub

    ''' <summary>
    ''' Sets IsBSPL for the vertices that follow, so BEGIN, one VERTEX per point, then END must not
    ''' be interleaved with another polyline. nVert is written as group 66, the vertices-follow
    ''' flag. Group 70 is written only for IsBSpLine, as 8, which the DXF standard reads as a 3D
    ''' polyline. Any passed colour is written.
    ''' </summary>
    Public Sub WritePolyLine_BEGIN(ByRef nVert As Integer, Optional ByRef IsBSpLine As Boolean = False, Optional ByRef Layer As Object = Nothing, Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String
        If hDXF = 0 Then Exit Sub
        Dim Flags As Integer = 0

        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer


        IsBSPL = IsBSpLine

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "POLYLINE")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            PrintLine(hDXF, "62")
            PrintLine(hDXF, "   " & CStr(col))
        End If

        PrintThickness()

        PrintLine(hDXF, "66")
        PrintLine(hDXF, "  " & CStr(nVert))
        If IsBSpLine Then Flags = 8
        If Flags > 0 Then
            PrintLine(hDXF, "70")
            PrintLine(hDXF, "  " & CStr(Flags))
        End If

    End Sub

    ''' <summary>
    ''' Writes a single-line TEXT with insertion point 10/20, height 40 and rotation 50, and no Z
    ''' group. Text goes out as one value line, so it must not contain line breaks, or the group and
    ''' value pairing of the file would shift.
    ''' </summary>
    Public Sub WriteText(ByRef x As Double _
            , ByRef y As Double _
            , ByRef Text As String _
            , ByRef TextHeight As Double _
            , ByRef Angle As Double _
            , Optional ByRef Layer As Object = Nothing _
            , Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String

        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer


        PrintLine(hDXF, "0")
        PrintLine(hDXF, "TEXT")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            If Color > 0 Then
                PrintLine(hDXF, "62")
                PrintLine(hDXF, "   " & CStr(col))
            End If
        End If
        PrintLine(hDXF, "1")
        PrintLine(hDXF, Text)
        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y, 0))
        PrintLine(hDXF, "40")
        PrintLine(hDXF, ConvStr(TextHeight, 0))
        PrintLine(hDXF, "50")
        PrintLine(hDXF, ConvStr(Angle, 0))
    End Sub


    ''' <summary>
    ''' Width goes in 41 as the reference box width. 71 = 1 attaches the text at top left, 72 = 5
    ''' takes the drawing direction from the text style, and the rotation in 50 is fixed at 0.
    ''' </summary>
    Public Sub WriteMText(ByRef x As Double _
            , ByRef y As Double _
            , ByRef Text As String _
            , ByRef Width As Double _
            , ByRef TextHeight As Double _
            , Optional ByRef Layer As Object = Nothing _
            , Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String

        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer

        PrintLine(hDXF, "0")
        PrintLine(hDXF, "MTEXT")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            If Color > 0 Then
                PrintLine(hDXF, "62")
                PrintLine(hDXF, "   " & CStr(col))
            End If
        End If
        PrintLine(hDXF, "1")
        PrintLine(hDXF, Text)
        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y, 0))
        PrintLine(hDXF, "40")
        PrintLine(hDXF, ConvStr(TextHeight, 0))
        PrintLine(hDXF, "41")
        PrintLine(hDXF, ConvStr(Width, 0))
        PrintLine(hDXF, "71")
        PrintLine(hDXF, "1")
        PrintLine(hDXF, "72")
        PrintLine(hDXF, "5")
        PrintLine(hDXF, "50")
        PrintLine(hDXF, "0")
        PrintLine(hDXF, "90")
        PrintLine(hDXF, "0")

    End Sub

    ''' <summary>
    ''' Any passed colour is written here, as in WritePoint. Group 72 gets the HAligh number
    ''' unchanged, while group 73 gets 3 minus the VAlign number, so 0 becomes 3 and 2 becomes 1.
    ''' </summary>
    Public Sub WriteText(ByRef x As Double, ByRef y As Double, ByRef Text As String, ByRef TextHeight As Double, ByRef Angle As Double, ByVal HAligh As GCadText.HEnumAlign, ByVal VAlign As GCadText.VEnumAlign, Optional ByRef Layer As Object = Nothing, Optional ByRef Color As Object = Nothing)
        Dim col As Integer
        Dim lay As String

        If hDXF = 0 Then Exit Sub
        If Not IsNothing(Color) Then col = Color Else col = -2
        If Not IsNothing(Layer) Then lay = Layer Else lay = CurrentLayer


        PrintLine(hDXF, "0")
        PrintLine(hDXF, "TEXT")
        PrintLine(hDXF, "8")
        PrintLine(hDXF, lay)
        If col <> -2 Then
            PrintLine(hDXF, "62")
            PrintLine(hDXF, "   " & CStr(col))
        End If
        PrintLine(hDXF, "1")
        PrintLine(hDXF, Text)
        PrintLine(hDXF, "10")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "20")
        PrintLine(hDXF, ConvStr(y, 0))
        PrintLine(hDXF, "40")
        PrintLine(hDXF, ConvStr(TextHeight, 0))
        PrintLine(hDXF, "50")
        PrintLine(hDXF, ConvStr(Angle, 0))
        ' Left, Center, Right are 72 codes 0, 1, 2; Top, Middle, Bottom are 73 codes 3, 2, 1.
        ' With these codes set, the text is placed by the alignment point 11/21.
        PrintLine(hDXF, "72")
        PrintLine(hDXF, CStr(CInt(HAligh)))
        PrintLine(hDXF, "73")
        PrintLine(hDXF, CStr(3 - CInt(VAlign)))
        ' The alignment point repeats the insertion point, so x and y serve as both.
        PrintLine(hDXF, "11")
        PrintLine(hDXF, ConvStr(x, 0))
        PrintLine(hDXF, "21")
        PrintLine(hDXF, ConvStr(y, 0))
    End Sub

    Public Sub PrintThickness()
    End Sub

    Private quotes As Integer = 0

    ''' <summary>
    ''' Starts with layer 0 at colour 7 as the current layer, so the writers have a layer before any
    ''' AddLayer call; ClearLayers recreates layer 0 with colour 255 instead.
    ''' </summary>
    Public Sub New()
        AddLayer("0", 7)
        CurrentLayer = "0"
    End Sub

End Class
