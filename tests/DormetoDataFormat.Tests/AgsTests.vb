Imports System.IO
Imports Xunit
Imports Dormeto.DataFormat
Imports Dormeto.DataFormat.AGS

Public Class AgsTests
    Implements IDisposable
    Private ReadOnly file As String = Path.Combine(Path.GetTempPath(), "ags_test_" & Guid.NewGuid().ToString("N") & ".ags")

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(file)
    End Sub

    ' Two tests as the program's export fills them: T1 with two layers, T2 with one.
    Private Function Sample(ByRef proj As PROJ_ST, ByRef tran As TRAN_ST) As Stratigraphy_ST()
        proj.Id = "P9" : proj.Name = "Site" : proj.LOC = "Town" : proj.CLNT = "Client" : proj.CONT = "Firm" : proj.ENG = "Eng"
        tran.Date_Renamed = New Date(2024, 3, 15, 10, 30, 0) : tran.Ags = "AGS4" : tran.STAT = "S" : tran.RECV = "IFC"
        Dim p(2) As Stratigraphy_ST
        For i = 1 To 2
            p(i).LOCA.Id = "T" & i : p(i).LOCA.FDEP = "4.00" : p(i).LOCA.LOCX = "10.00" : p(i).LOCA.LOCY = "20.00"
            p(i).LOCA.LOCZ = "0.00" : p(i).LOCA.GL = "1.50" : p(i).LOCA.lat = "45.1" : p(i).LOCA.LON = "9.2"
            p(i).LOCA.STAR = "2024-03-0" & i
            ReDim p(i).GEOL(3 - i)
        Next
        p(1).GEOL(1).Top = "0.00" : p(1).GEOL(1).BASE = "1.20" : p(1).GEOL(1).DESC = "Clay"
        p(1).GEOL(2).Top = "1.20" : p(1).GEOL(2).BASE = "4.00" : p(1).GEOL(2).DESC = "Sand"
        p(2).GEOL(1).Top = "0.00" : p(2).GEOL(1).BASE = "4.00" : p(2).GEOL(1).DESC = "Clay"
        Return p
    End Function

    <Fact>
    Public Sub Export_WritesGroupsDatesAndLegendCodes()
        Dim proj As PROJ_ST, tran As TRAN_ST, p = Sample(proj, tran)
        Call New AGS().AGS4_CREATE(file, proj, tran, p)
        Dim lines = IO.File.ReadAllLines(file)
        Assert.Contains("""DATA"",""P9"",""Site"",""Town"",""Client"",""Firm"",""Eng"","""",""""", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""1"",""2024-03-15"","))
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""T2"",""2024-03-02"",""2"","))
        ' One legend code per distinct description, shared by both clay layers.
        Assert.Contains("""DATA"",""GEOL_LEG"",""100"",""Clay"",""AGS4"","""",""""", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""T2"",""0.00"",""4.00"",""Clay"",""100"","))
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""T1"",""1.20"",""4.00"",""Sand"",""101"","))
    End Sub

    <Fact>
    Public Sub ExportThenImport_GivesBackTestsAndLayers()
        Dim proj As PROJ_ST, tran As TRAN_ST, p = Sample(proj, tran)
        Call New AGS().AGS4_CREATE(file, proj, tran, p)
        Dim p2 As PROJ_ST, t2 As TRAN_ST, s() As Stratigraphy_ST = Nothing
        Call New AGS().AGS4_IMPORTING(file, p2, t2, s)
        Assert.Equal({"P9", "Site", "Town", "Client", "Firm", "Eng"}, {p2.Id, p2.Name, p2.LOC, p2.CLNT, p2.CONT, p2.ENG})
        Assert.Equal({"2024-03-15", "AGS4", "IFC"}, {t2.Date_Renamed, t2.Ags, t2.RECV})
        Assert.Equal(2, UBound(s))
        With s(1).LOCA
            Assert.Equal({"T1", "1.50", "4.00", "10.00", "20.00", "0.00", "45.1", "9.2"}, {.Id, .GL, .FDEP, .LOCX, .LOCY, .LOCZ, .lat, .LON})
        End With
        Assert.Equal("T2", s(2).LOCA.Id)
        Assert.Equal(2, UBound(s(1).GEOL)) : Assert.Equal(1, UBound(s(2).GEOL))
        Assert.Equal({"1.20", "4.00", "Sand"}, {s(1).GEOL(2).Top, s(1).GEOL(2).BASE, s(1).GEOL(2).DESC})
        Assert.Equal({"0.00", "4.00", "Clay"}, {s(2).GEOL(1).Top, s(2).GEOL(1).BASE, s(2).GEOL(1).DESC})
    End Sub

    ' Three tests, the middle one with no layers and a description with a comma, come back each
    ' with its own layers.
    <Fact>
    Public Sub ExportThenImport_TestWithoutLayersAndDescriptionWithComma()
        Dim proj As PROJ_ST, tran As TRAN_ST, p = Sample(proj, tran)
        ReDim Preserve p(3) : p(3) = p(2) : p(3).LOCA.Id = "T3" : ReDim p(2).GEOL(0)
        p(1).GEOL(1).DESC = "Clay, slightly sandy"
        Call New AGS().AGS4_CREATE(file, proj, tran, p)
        Dim p2 As PROJ_ST, t2 As TRAN_ST, s() As Stratigraphy_ST = Nothing
        Call New AGS().AGS4_IMPORTING(file, p2, t2, s)
        Assert.Equal({"T1", "T2", "T3"}, {s(1).LOCA.Id, s(2).LOCA.Id, s(3).LOCA.Id})
        Assert.Equal({2, 0, 1}, {UBound(s(1).GEOL), UBound(s(2).GEOL), UBound(s(3).GEOL)})
        Assert.Equal({"0.00", "1.20", "Clay, slightly sandy"}, {s(1).GEOL(1).Top, s(1).GEOL(1).BASE, s(1).GEOL(1).DESC})
        Assert.Equal({"Sand", "Clay"}, {s(1).GEOL(2).DESC, s(3).GEOL(1).DESC})
    End Sub

    ' Short PROJ rows give only id and name; seven-field LOCA rows are id, type, X, Y, Z, depth;
    ' blank and one-field lines are skipped.
    <Fact>
    Public Sub Import_ShortRows()
        IO.File.WriteAllLines(file, {"""GROUP"",""PROJ""", """DATA"",""P1"",""Name""", "", """x""",
            """GROUP"",""LOCA""", """DATA"",""A"",""DP"",""10.5"",""20"",""3"",""4.25""",
            """GROUP"",""GEOL""", """DATA"",""A"",""0"",""4.25"",""Silt"""})
        Dim p As PROJ_ST, t As TRAN_ST, s() As Stratigraphy_ST = Nothing
        p.LOC = "kept"
        Call New AGS().AGS4_IMPORTING(file, p, t, s)
        Assert.Equal({"P1", "Name", "kept"}, {p.Id, p.Name, p.LOC})
        Assert.Equal(1, UBound(s))
        Assert.Equal({10.5, 20, 3, 4.25}, {CDbl(s(1).LOCA.LOCX), CDbl(s(1).LOCA.LOCY), CDbl(s(1).LOCA.LOCZ), CDbl(s(1).LOCA.FDEP)})
        Assert.Equal({"A", "DP"}, {s(1).LOCA.Id, s(1).LOCA.TYPE_E})
        Assert.Equal("Silt", s(1).GEOL(1).DESC)
    End Sub

    <Fact>
    Public Sub Export_EmptyNameWritesNothing_MissingDateLeavesFieldBlank()
        Dim proj As PROJ_ST, tran As TRAN_ST, p = Sample(proj, tran)
        Call New AGS().AGS4_CREATE("", proj, tran, p)
        p(1).LOCA.STAR = Nothing : tran.Date_Renamed = Nothing
        Call New AGS().AGS4_CREATE(file, proj, tran, p)
        Dim lines = IO.File.ReadAllLines(file)
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""1"","""",""1"","))
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""T1"","""",""1"","))
    End Sub

    ' A LOCA row too short for the full layout shows the error message (closed here by a timer),
    ' closes file 1 and keeps what was read before it.
    <Fact>
    Public Sub Import_ShortLocaRow_ShowsMessageAndKeepsWhatWasRead()
        IO.File.WriteAllLines(file, {"""GROUP"",""PROJ""", """DATA"",""P1"",""Name""", """GROUP"",""LOCA""", """DATA"",""A"",""DP"",""1"",""2"",""3"",""4"",""5"""})
        Dim shown As String = Nothing
        Dim before = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
        Dim tm As New Windows.Forms.Timer With {.Interval = 300}
        AddHandler tm.Tick, Sub()
                                For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Except(before).ToList()
                                    tm.Stop() : shown = f.Text : f.Close() : Exit For
                                Next
                            End Sub
        tm.Start()
        Dim p As PROJ_ST, t As TRAN_ST, s() As Stratigraphy_ST = Nothing
        Call New AGS().AGS4_IMPORTING(file, p, t, s)
        tm.Dispose()
        Assert.NotNull(shown)
        Assert.Equal("P1", p.Id) : Assert.Equal(1, UBound(s)) : Assert.Equal("A", s(1).LOCA.Id) : Assert.Null(s(1).LOCA.FDEP)
        FileOpen(1, file, OpenMode.Output) : FileClose(1)
    End Sub

    ' The DICT group lists the user-defined groups and headings as its DATA rows. File 1 is opened
    ' for the library itself, as the VB runtime keeps file numbers per assembly.
    <Fact>
    Public Sub Export_DictEntriesAreDataRows()
        Dim libreria = GetType(AGS).Assembly, nascosto = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        GetType(FileSystem).GetMethod("vbIOOpenFile", nascosto).Invoke(Nothing, {libreria, 1, file, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1})
        Call New AGS().Group_Name_DICT_User_Defined_Groups_Headings()
        GetType(FileSystem).GetMethod("CloseAllFiles", nascosto, Nothing, {GetType(Reflection.Assembly)}, Nothing).Invoke(Nothing, {libreria})
        Dim lines = IO.File.ReadAllLines(file).Where(Function(l) l <> "").ToArray()
        Assert.Equal({"""GROUP""", """HEADING""", """UNIT""", """TYPE"""}, lines.Take(4).Select(Function(l) l.Split(","c)(0)))
        Assert.All(lines.Skip(4), Sub(l) Assert.StartsWith("""DATA"",", l))
        Assert.Contains("""DATA"",""GROUP"",""GRPH"","""","""","""",""Graph Data"","""","""",""""", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("""DATA"",""HEADING"",""GPHY"",""LOCA_ID"","))
    End Sub
End Class
