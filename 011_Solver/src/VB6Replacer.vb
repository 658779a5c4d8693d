Option Explicit On

Friend Module VB6Replacer

    ' Replacement for Microsoft.VisualBasic.Left
    Public Function Left(str As String, length As Integer) As String
        ' A length over the string length returns the whole string; a negative length or a Nothing
        ' string throws.
        Return str.Substring(0, Math.Min(str.Length, length))
    End Function

    Public Function GetItemString(control As Control, index As Integer) As String
        Dim t As Type = control.[GetType]()
        ' Exact type match, so a subclass of ListBox or ComboBox falls through to the exception.
        If t = GetType(ListBox) Then
            Return DirectCast(control, ListBox).Items(index).ToString()
        ElseIf t = GetType(ComboBox) Then
            Return DirectCast(control, ComboBox).Items(index).ToString()
        Else
            Throw New ArgumentException(d.au(8998))
        End If
    End Function

    'Serve a replacement VB6.Format((Viballoon.MousePositionDI.X - pf.PageOrigin.X) / pf.Scala, "0.00")
    Public Function Format(expression As Object, Optional style As [String] = "") As [String]
        Return Microsoft.VisualBasic.Format(expression, style)
    End Function

    ' Helper for replacement of VB6.FontChangeName:
    Friend Function FontChangeName(font As Drawing.Font, text As String) As Drawing.Font
        ' The size is passed as points, so a font measured in another unit changes its rendered
        ' size. The new font is a separate object for the caller to dispose.
        Return New Drawing.Font(text, font.Size, font.Style)
    End Function

    Friend Function CopyArray(Of T)(ParamArray values As T()) As T()
        ' Returns the same array reference, not a copy; an array passed directly is changed
        ' through the result.
        Return values
    End Function

    Friend Function CopyArray(Of T)(values As T(,)) As T(,)
        ' Returns a shallow copy of the array.
        Return If(values Is Nothing, Nothing, DirectCast(values.Clone(), T(,)))
    End Function


    ' Helper for replacement of VB6.BoolToCheckState:
    Friend Function BoolToCheck(b As Boolean) As CheckState
        If b Then
            Return CheckState.Checked
        Else
            ' Never yields Indeterminate.
            Return CheckState.Unchecked
        End If
    End Function

    ' Helper for replacement of VB6.CheckStateToBool:
    Friend Function CheckToBool(cs As CheckState) As Boolean
        ' Indeterminate maps to False.
        If cs = CheckState.Checked Then
            Return True
        Else
            Return False
        End If
    End Function


    ' Helper for replacement of VB6.FontChangeSize:
    Friend Function FontChangeSize(font As Drawing.Font, v As Integer) As Drawing.Font
        If font Is Nothing Then
            Return Nothing
        End If
        ' The Integer size drops any fraction.
        Return New Drawing.Font(font.Name, v, font.Style)
    End Function

    ' Helper for replacement of VB6.FontChangeBold:
    Friend Function FontChangeBold(font As Drawing.Font, b As Boolean) As Drawing.Font
        If font Is Nothing Then
            Return Nothing
        End If
        ' Changes only the bold flag; italic, underline and strikeout on the source font are kept.
        Return New Drawing.Font(font, If(b, font.Style Or Drawing.FontStyle.Bold, font.Style And Not Drawing.FontStyle.Bold))
    End Function

    ' Helper for replacement of VB6.FontChangeUnderline:
    Friend Function FontChangeUnderline(font As Drawing.Font, b As Boolean) As Drawing.Font
        If font Is Nothing Then
            Return Nothing
        End If
        Return New Drawing.Font(font, If(b, font.Style Or Drawing.FontStyle.Underline, font.Style And Not Drawing.FontStyle.Underline))
    End Function

    ''' <summary>
    ''' Bit values, so buttons can be combined with Or.
    ''' </summary>
    Public Enum MouseButtonConstants
        LeftButton = &H1
        RightButton = &H2
        MiddleButton = &H4
    End Enum

End Module
