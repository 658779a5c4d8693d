' Shared helpers for the program: file existence checks, a small key = value settings store with
' separate read and write paths, geometry and numeric helpers, text formatting, and module-wide
' flags. GetSetting_D and SaveSetting_D both call FileExists before opening the settings file and
' use VB file numbers from FreeFile, opening and closing them within one call. Setting ActiveFile
' also resets Xtool.
Option Strict Off
Option Explicit On

Imports System.IO

Module Module_Pub

	'Fuzione di controllo esistenza di un file
	' Return -1 se esiste, 0 altrimenti
    Public Function FileExists(ByRef Filename As String) As Short

        ' Any runtime error in Dir is swallowed here and then read back through Err.Number below.
        On Error Resume Next

        Dim Erase_file As Short, lac As Short


        ' Blank or whitespace-only names return the default 0.
        If Len(Trim(Filename)) = 0 Then Exit Function

        ' On Windows a name without ":" (no drive or scheme) always counts as missing.
        If InStr(Filename, ":") = 0 And Path.VolumeSeparatorChar = ":"c Then
            Exit Function
        End If

        lac = Len(Dir(Filename))

        ' (lac = 0) converts to -1 when true, so the Or is nonzero if Dir failed or found nothing;
        ' any nonzero value means missing, giving 0, else -1.
        Erase_file = (Err.Number) Or (lac = 0)

        If Erase_file Then
            FileExists = 0
        Else
            FileExists = -1
        End If

    End Function

    Public Sub SelText(ByRef TBox As System.Windows.Forms.TextBox)
        TBox.SelectionStart = 0
        ' Selects from the start up to 1000 characters; longer text stays partly unselected.
        TBox.SelectionLength = 1000
    End Sub

    Public Function DegreesToRadians(ByRef degrees As Single) As Single
        ' 57.29578 is degrees per radian, so 90 gives about 1.5708.
        DegreesToRadians = degrees / 57.29578 'Trasforma gradi sessagesimali in Radianti
    End Function

    Public Sub BubbleSort(ByRef List() As Single)
        ' Ordinamento con Bubble Sort
        Dim Outer As Short
        Dim Inner As Short
        Dim Temp As Double

        For Outer = LBound(List) + 1 To UBound(List) - 1
            For Inner = Outer + 1 To UBound(List)
                If List(Outer) > List(Inner) Then
                    Temp = List(Inner)
                    List(Inner) = List(Outer)
                    List(Outer) = Temp
                End If
            Next Inner
        Next Outer

    End Sub   ' Fine Ordinamento

    Public SismaNormativaRiferimento As Boolean

    Public Function Dist(ByRef x1 As Double, ByRef y1 As Double, ByRef X2 As Double, ByRef Y2 As Double) As Double
        Dist = Math.Sqrt((x1 - X2) ^ 2 + (y1 - Y2) ^ 2)
    End Function

    Public Function Min(ByRef v1 As Double, ByRef v2 As Double) As Double
        ' Equal values return v2.
        If v1 < v2 Then
            Min = v1
        Else
            Min = v2
        End If
    End Function

    Public Function max(ByRef v1 As Double, ByRef v2 As Double) As Double
        If v1 > v2 Then
            max = v1
        Else
            max = v2
        End If
    End Function

    Private _activeFile As String

    Public Property ActiveFile As String
        Get
            Return _activeFile
        End Get
        Set(value As String)

            If String.IsNullOrWhiteSpace(value) Then
                ' A blank name is replaced rather than stored.
                value = ir(58074)
            End If
            _activeFile = value
            ' Each assignment, blank or not, resets Xtool.
            Xtool = tTools.T_PROVA
        End Set
    End Property

    Public NascondiSuggerimentoTracciasezioni As Boolean

    Public Function SaveSetting_D(ByRef KEY As String, ByRef Valore As String) As String

        On Error Resume Next

        Dim sFileName As String = AppPaths.GetDinamicIniReadPath()
        Dim sFileNameWrite As String = AppPaths.GetDinamicIniWritePath()


        Dim I As Short, InFILE As Short, linea As String, INIZIO As Short

        InFILE = FreeFile()

        Dim aCh As Short = 0
        ' v(0) stays unused; lines are stored from index 1 so UBound(v) equals the line count.
        Dim v(0) As String

        If FileExists(sFileName) Then
            FileOpen(InFILE, sFileName, OpenMode.Input)
            While Not (EOF(InFILE))
                linea = LineInput(InFILE)
                aCh = aCh + 1
                ReDim Preserve v(aCh)
                v(aCh) = linea


            End While
            FileClose(InFILE)


        End If


        For I = 1 To UBound(v)

            INIZIO = InStr(v(I), "=")

            If INIZIO > 0 Then
                ' The key is the text ending two characters before '=', trimmed, so 'Scale = 2'
                ' yields 'Scale'.
                Dim Key_k As String = Trim(Mid(v(I), 1, INIZIO - 2))
                Dim Val_k As String = Mid(v(I), INIZIO + 1, 1000)

                If Key_k = KEY Then
                    ' Every matching line is rewritten in 'key = value' form; a key not already in
                    ' the file is not added.
                    v(I) = Key_k & " = " & Valore

                End If

            End If

        Next I

        ' Output truncates the write path; if the read file was missing, v holds no lines and the
        ' file ends up empty.
        FileOpen(InFILE, sFileNameWrite, OpenMode.Output)


        For I = 1 To UBound(v)
            PrintLine(InFILE, v(I))

        Next
        FileClose(InFILE)


    End Function

    Public Function GetSetting_D(ByRef KEY As String, Optional ByRef Default_Renamed As String = "") As String


        On Error Resume Next

        Dim sFileName As String = AppPaths.GetDinamicIniReadPath()

        Dim val As String, linea As String, INIZIO As Short, Key_k As String, CH As Short


        CH = FreeFile()
        val = ""


        If FileExists(sFileName) Then
            FileOpen(CH, sFileName, OpenMode.Input)
            While Not (EOF(CH))
                linea = LineInput(CH)

                INIZIO = InStr(linea, "=")


                If INIZIO > 0 Then
                    ' Same key parsing as SaveSetting_D, so only 'key = value' lines match.
                    Key_k = Trim(Mid(linea, 1, INIZIO - 2))
                    Dim val_2 As String = Mid(linea, INIZIO + 1, 1000)

                    If Key_k = KEY Then
                        val = Trim(val_2)
                        ' The first matching line wins.
                        Exit While

                    End If

                End If
            End While
            FileClose(CH)


        End If

        ' An empty stored value also falls back to the default.
        If val = "" Then val = Default_Renamed

        ' Literal \n sequences, including any in the default, become line breaks.
        val = Replace(val, "\n", vbCrLf)

        GetSetting_D = val

    End Function

    Function FormatColor(ByRef clr As Integer) As String
        'La funzione prende un valore numerico intero lungo di 4 byte e ne restituisce la stringa HEX passata in argomento
        'Il risultato è automaticamente inquadrato tra "#" e "&"
        Dim Res As String = Hex(clr)
        If Len(Res) < 8 Then
            ' Pads to eight hex digits, so 255 gives '#000000FF&'.
            Res = New String("0", 8 - Len(Res)) + Res
        End If
        FormatColor = "#" + Res + "&"
    End Function

    Public   Function Parentesi(ByRef a As String, Optional ByRef Tipo As String = "(") As String

        Parentesi = ""

        If Len(a) > 0 Then
            ' A Tipo other than (, [ or { leaves the empty result.
            Select Case Tipo
                Case "("
                    Parentesi = "(" & a & ")"
                Case "["
                    Parentesi = "[" & a & "]"
                Case "{"
                    Parentesi = "{" & a & "}"
            End Select
        Else
            Parentesi = ""
        End If

    End Function
    Public   OpenFstrati As Boolean
    Public FileChanged As Boolean
    Public SaveAutomatic As Boolean
End Module
