''' <summary>
''' Trial period of the licence: the first-use date of each version (major.minor) is stored under
''' the product key, section TRIAL, and the days left count down from it.
''' </summary>
Friend Class ClassTrial
    Private Const SECTION As String = "TRIAL"

    ' Days left of a trial of "days" days; the first call for a version stores today as its first use.
    ' A first-use date later than today counts as a trial that is over.
    Public Function CercaGiorniRimasti(ByVal key As String, ByVal days As Short, ByVal major As Short, ByVal minor As Short) As Short
        Dim name As String = "FIRSTUSE" & major & "." & minor
        Dim first As String = GetSetting(key, SECTION, name, "")
        If first = "" Then
            first = Today.ToString("yyyy-MM-dd")
            SaveSetting(key, SECTION, name, first)
        End If
        Dim used As Long = DateDiff(DateInterval.Day, Date.ParseExact(first, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture), Today)
        If used < 0 OrElse used >= days Then Return 0
        Return CShort(days - used)
    End Function

    ' Starts the trial again: the stored first-use dates of the key are removed, so the next count
    ' starts from today with the full "days".
    Public Sub TrUpdDT(ByVal key As String, ByVal days As Short)
        If GetAllSettings(key, SECTION) IsNot Nothing Then DeleteSetting(key, SECTION)
    End Sub
End Class
