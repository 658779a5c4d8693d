Imports System.IO
Imports System.Windows.Forms
Imports Dormeto.Translation
Imports Xunit
Imports System.Linq

Public Class TranslateTests
    Private Shared Function LngDir(ParamArray files As String()) As String
        Dim d = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lng-" & Guid.NewGuid().ToString("N"))).FullName
        For i = 0 To files.Length - 1 Step 2
            File.WriteAllText(Path.Combine(d, files(i)), files(i + 1))
        Next
        Return d
    End Function

    <Fact>
    Public Sub Init_LoadsSavedLanguage_TranslatesForm_FallsBack()
        Dim tr = ClassTranslate.Translate()
        Dim dir = LngDir("Lang_it-IT.lng", "1;Apri" & vbCrLf & "2;Chiudi", "Lang_en-US.lng", "1;Open" & vbCrLf & ";x" & vbCrLf & "2;a;b;Two\nLines" & vbCrLf & "2;Dup")
        SaveSetting("9001", "Translator", "CurrentLng", "en-US")
        tr.Init(9001, dir, ";", True)
        Assert.Equal("en-US", tr.CurrentLanguage)
        ' Four fields take the fourth, \n becomes a line break, the first of a repeated key wins.
        Assert.Equal("Two" & ControlChars.NewLine & "Lines", tr.Lr(2))
        Assert.Equal("dflt", tr.Lr(99, "dflt"))

        Dim frm As New Form With {.Tag = "1"}
        Dim lbl As New Label With {.Tag = "2", .Text = "x"}, other As New Label With {.Tag = "77", .Text = "keep"}
        Dim pnl As New Panel()
        pnl.Controls.Add(lbl) : frm.Controls.Add(pnl) : frm.Controls.Add(other)
        tr.translateForm(frm)
        Assert.Equal("Open", frm.Text)
        Assert.Equal(tr.Lr(2), lbl.Text)
        Assert.Equal("keep", other.Text)

        ' A language without a file falls back to the first found and is saved.
        tr.CurrentLanguage = "de-DE"
        Assert.Equal(tr.getLanguages()(0), tr.CurrentLanguage)
        Assert.Equal(tr.CurrentLanguage, GetSetting("9001", "Translator", "CurrentLng"))
        DeleteSetting("9001")
    End Sub

    <Fact>
    Public Sub ShippedFile_InitFindsLanguage()
        ' The file shipped with the program, loaded the way the program calls Init at start.
        Dim tr = ClassTranslate.Translate()
        DeleteSettingSafe("9002")
        tr.Init(9002, Path.Combine(Path.GetDirectoryName(GetType(TranslateTests).Assembly.Location), "Lng"), "", True)
        Assert.Equal("it-IT", tr.CurrentLanguage)
        Assert.Equal("", tr.Lr(688, ""))
        DeleteSettingSafe("9002")
    End Sub

    Private Shared Sub DeleteSettingSafe(app As String)
        Try : DeleteSetting(app) : Catch : End Try
    End Sub

    <Fact>
    Public Sub Picker_ChangesLanguage()
        Dim tr = ClassTranslate.Translate()
        SaveSetting("9003", "Translator", "CurrentLng", "it-IT")
        tr.Init(9003, LngDir("Lang_it-IT.lng", "5;Si", "Lang_en-US.lng", "5;Yes"), ";")
        Dim raised As String = Nothing
        Dim h As ITranslate.changedEventHandler = Sub(s, e) raised = e.language
        AddHandler tr.changed, h
        Using f As New FormLng()
            f.Show()
            Dim cmb = f.Controls.OfType(Of ComboBox)().Single()
            Assert.Equal("it-IT", cmb.Text)
            cmb.SelectedItem = "en-US"
            f.Controls.OfType(Of Button)().Single().PerformClick()
        End Using
        RemoveHandler tr.changed, h
        Assert.Equal("en-US", raised)
        Assert.Equal("Yes", tr.Lr(5))
        Assert.Equal("en-US", GetSetting("9003", "Translator", "CurrentLng"))
        DeleteSetting("9003")
    End Sub
End Class
