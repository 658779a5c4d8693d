' Keeps a small in-memory translation table with a lookup over it, a number parser that ignores
' culture, and a control that draws nothing of its own. CaricaResources must run before lr,
' because lr scans the table's rows and reads the column picked by the current language. The
' transparent control relies on its parent painting the area beneath it.
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json

Module Module_Utility

    ''' <summary>
    ''' Column 0 holds each entry's numeric ID and columns 1 to 5 hold its text per language,
    ''' indexed by the Elanguage value.
    ''' </summary>
    Public M(,) As String
    Public _selectedLanguage As Elanguage = Elanguage.IT
    ''' <summary>
    ''' Each member's value is the column of M that holds its text, so the enum must stay in step
    ''' with the table layout.
    ''' </summary>
    Enum Elanguage
        IT = 1
        EN = 2
        ES = 3
        FR = 4
        RO = 5
    End Enum
    ''' <summary>
    ''' Searches column 0 row by row; for example lr(102) with the language EN (2) returns "Delete".
    ''' An unknown ID, or a matching row whose cell is empty, yields Default.
    ''' </summary>
    Public Function lr(ID As Integer, Optional [Default] As String = "") As String
        Dim testo As String = ""
        For n As Integer = 0 To UBound(M)
            ' Column 0 holds strings, so this comparison relies on implicit conversion between the
            ' stored text and the integer ID.
            If M(n, 0) = ID Then
                testo = M(n, _selectedLanguage)
                Exit For
            End If
        Next
        If testo.Length = 0 Then testo = [Default]
        Return testo
    End Function

    Public Sub CaricaResources()

        ' Seventeen rows (0 to 16) and six columns; adding a string means raising the first bound
        ' as well as filling the new row.
        ReDim M(16, 5)

        M(0, 0) = 100
        M(0, 1) = "Cattura vista"
        M(0, 2) = "Capture view"
        M(0, 3) = "Capturar vista"
        M(0, 4) = "Cattura vista"
        M(0, 5) = "Capturã"

        M(1, 0) = 101
        M(1, 1) = "Seleziona"
        M(1, 2) = "Select"
        M(1, 3) = "Seleccionar"
        M(1, 4) = "Seleziona"
        M(1, 5) = "Selecteazã"

        M(2, 0) = 102
        M(2, 1) = "Elimina"
        M(2, 2) = "Delete"
        M(2, 3) = "Borrar"
        M(2, 4) = "Elimina"
        M(2, 5) = "Sterge"

        M(3, 0) = 103
        M(3, 1) = "Linea"
        M(3, 2) = "Line"
        M(3, 3) = "Línea"
        M(3, 4) = "Linea"
        M(3, 5) = "Linie"

        M(4, 0) = 104
        M(4, 1) = "Cerchio"
        M(4, 2) = "Circle"
        M(4, 3) = "Círculo"
        M(4, 4) = "Cerchio"
        M(4, 5) = "Cerc"

        M(5, 0) = 105
        M(5, 1) = "Rettangolo"
        M(5, 2) = "Rectangle"
        M(5, 3) = "Rectángulo"
        M(5, 4) = "Rettangolo"
        M(5, 5) = "Dreptunghi"

        M(6, 0) = 106
        M(6, 1) = "Testo"
        M(6, 2) = "Text"
        M(6, 3) = "Texto"
        M(6, 4) = "Testo"
        M(6, 5) = "Text"

        M(7, 0) = 107
        M(7, 1) = "Spessore linea"
        M(7, 2) = "Line thick"
        M(7, 3) = "Espesor línea"
        M(7, 4) = "Spessore linea"
        M(7, 5) = "Grosime linie"

        M(8, 0) = 108
        M(8, 1) = "Colore linea"
        M(8, 2) = "Line color"
        M(8, 3) = "Color línea"
        M(8, 4) = "Colore linea"
        M(8, 5) = "Culoare linie"

        M(9, 0) = 109
        M(9, 1) = "Colore sfondo"
        M(9, 2) = "Background color"
        M(9, 3) = "Color fondo"
        M(9, 4) = "Colore sfondo"
        M(9, 5) = "Culoare fundal"

        M(10, 0) = 110
        M(10, 1) = "Trasparenza"
        M(10, 2) = "Transparency"
        M(10, 3) = "Transparencia"
        M(10, 4) = "Trasparenza"
        M(10, 5) = "Transparentã"

        M(11, 0) = 111
        M(11, 1) = "Digitare il testo da inserire"
        M(11, 2) = "Type text"
        M(11, 3) = "Type text"
        M(11, 4) = "Type text"
        M(11, 5) = "Type text"

        M(12, 0) = 112
        M(12, 1) = "Opzioni"
        M(12, 2) = "Options"
        M(12, 3) = "Opciones"
        M(12, 4) = "Options"
        M(12, 5) = "Opțiuni"

        M(13, 0) = 113
        M(13, 1) = "Font"
        M(13, 2) = "Font"
        M(13, 3) = "Fuente"
        M(13, 4) = "Police"
        M(13, 5) = "Font"

        M(14, 0) = 114
        M(14, 1) = "Ok"
        M(14, 2) = "Ok"
        M(14, 3) = "Ok"
        M(14, 4) = "Ok"
        M(14, 5) = "Ok"

        M(15, 0) = 115
        M(15, 1) = "Annulla"
        M(15, 2) = "Cancel"
        M(15, 3) = "Cancelar"
        M(15, 4) = "Annuler"
        M(15, 5) = "Anulează"

        M(16, 0) = 116
        M(16, 1) = "Copia"
        M(16, 2) = "Copy"
        M(16, 3) = "Copia"
        M(16, 4) = "Copie"
        M(16, 5) = "Copie"


    End Sub

    ''' <summary>
    ''' Val always treats "." as the decimal separator regardless of culture, so commas are turned
    ''' into dots first: "3,5" gives 3.5, and text with no leading number gives 0.
    ''' </summary>
    Public Function valR(s As String) As Double
        Return Val(s.Replace(",", "."))
    End Function

End Module

Public Class TransparentCtl
    Inherits Control

    Public Sub New()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim params As CreateParams = MyBase.CreateParams
            ' &H20 is the Win32 WS_EX_TRANSPARENT extended style, so sibling windows beneath are
            ' painted before this control.
            params.ExStyle = params.ExStyle Or &H20
            Return params
        End Get
    End Property

    ''' <summary>
    ''' Left empty so no background is erased, letting whatever the parent drew show through.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' do nothing, we choose to let the parent container paint our area
    End Sub

End Class
