''' <summary>
''' Writes and reads geotechnical site-investigation data as AGS4 text. The text is made of groups
''' of quoted, comma-separated GROUP, HEADING, UNIT, TYPE and DATA rows, and all of it goes through
''' file number 1. AGS4_CREATE opens the file and calls the group writers in a fixed order. ABBR
''' must come before GEOL, because ABBR fills the shared listaStrati list and replaces missing layer
''' descriptions, and GEOL turns those descriptions into legend codes. Locations and their layers
''' travel as a Stratigraphy_ST array whose slot 0, and each GEOL array's slot 0, stay unused.
''' AGS4_IMPORTING reads such a file back, tracking the current group, and fills the project,
''' transmission and location records by reference.
''' </summary>
Public Class AGS
    ''' <summary>
    ''' Project record written as the single PROJ DATA row; Inizializzed sets every field to an
    ''' empty string.
    ''' </summary>
    Structure PROJ_ST
        Public Id As String
        Public Name As String
        Public LOC As String
        Public CLNT As String
        Public CONT As String
        Public ENG As String
        Public MEMO As String
        Public FSET As String
        Sub Inizializzed()
            Id = ""
            Name = ""
            LOC = ""
            CLNT = ""
            CONT = ""
            ENG = ""
            MEMO = ""
            FSET = ""
        End Sub
    End Structure
    ''' <summary>
    ''' One stratum of a location, written as one GEOL DATA row; Top and BASE are depths in metres,
    ''' and DESC also drives the legend codes in the ABBR group.
    ''' </summary>
    Structure GEOL_ST
        Public Id As String
        Public Top As String
        Public BASE As String
        Public DESC As String
        Public LEG As String
        Public GEOL As String
        Public GEO2 As String
        Public STAT As String
        Public BGS As String
        Public Form_E As String
        Public REM_E As String
        Public FSET As String
    End Structure
    ''' <summary>
    ''' One investigation location; the fields follow the LOCA heading order and hold everything as
    ''' text, coordinates and depths included.
    ''' </summary>
    Structure LOCA_ST
        Public Id As String
        Public TYPE_E As String
        Public STAT As String
        Public NATE As String
        Public NATN As String
        Public GREF As String
        Public GL As String
        Public Rem_M As String
        Public FDEP As String
        Public STAR As String
        Public PURP As String
        Public TERM As String
        Public ENDD As String
        Public LETT As String
        Public LOCX As String
        Public LOCY As String
        Public LOCZ As String
        Public LREF As String
        Public DATM As String
        Public ETRV As String
        Public NTRV As String
        Public LTRV As String
        Public XTRL As String
        Public YTRL As String
        Public ZTRL As String
        Public lat As String
        Public LON As String
        Public ELAT As String
        Public ELON As String
        Public LLZ As String
        Public LOCM As String
        Public LOCA As String
        Public CLST As String
        Public ALID As String
        Public OFFS As String
        Public CNGE As String
        Public TRAN As String
        Public FSET As String
        Public LOCA_CHKG As String
        Public LOCA_APPG As String
    End Structure
    ''' <summary>
    ''' A location with its layers; the layers are read and written from index 1, and the reader
    ''' creates index 0 as an empty slot.
    ''' </summary>
    Structure Stratigraphy_ST
        Public LOCA As LOCA_ST
        Public GEOL() As GEOL_ST
    End Structure

    ''' <summary>
    ''' Transmission record for the TRAN row; only the date, status, description, AGS and RECV
    ''' fields reach the output, and the other columns are written as fixed values.
    ''' </summary>
    Public Structure TRAN_ST
        Public ISNO As String
        Public Date_Renamed As String
        Public PROD As String
        Public STAT As String
        Public DESC As String
        Public Ags As String
        Public RECV As String
        Public DLIM As String
        Public RCON As String
        Public REM_E As String
        Public FSET As String
    End Structure

    ''' <summary>
    ''' Class-level project record; the writer and reader methods take their own PROJ argument,
    ''' which hides this field inside them.
    ''' </summary>
    Public PROJ As PROJ_ST
    ''' <summary>
    ''' Writes TRAN from the record, then fixed TYPE and UNIT dictionaries listing the data types
    ''' and units the other groups use. Each WriteLine(1, "") between groups writes a row holding
    ''' one quoted empty string, which the importer skips as a one-field line.
    ''' </summary>
    Public Sub Group_TRAN_TYPE_UNIT(TRANS_Data_File_Tran As TRAN_ST)
        WriteLine(1, "GROUP", "TRAN")
        WriteLine(1, "HEADING", "TRAN_ISNO", "TRAN_DATE", "TRAN_PROD", "TRAN_STAT", "TRAN_DESC", "TRAN_AGS", "TRAN_RECV", "TRAN_DLIM", "TRAN_RCON", "TRAN_REM", "FILE_FSET")
        WriteLine(1, "UNIT", "", "", "", "", "", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "X", "DT", "X", "X", "X", "X", "X", "X", "X", "X", "X")
        ' The date is written as yyyy-MM-dd when IsDate accepts it under the current culture, and
        ' left empty otherwise.
        Dim D = If(IsDate(TRANS_Data_File_Tran.Date_Renamed), Format(CDate(TRANS_Data_File_Tran.Date_Renamed), "yyyy-MM-dd"), "")
        ' Index and producer are fixed to 1, the delimiter to | and the concatenator to +; status,
        ' description and AGS version go through Fm, so Nothing becomes empty, while RECV is
        ' written as stored.
        WriteLine(1, "DATA", "1", D, "1", Fm(TRANS_Data_File_Tran.STAT), Fm(TRANS_Data_File_Tran.DESC), Fm(TRANS_Data_File_Tran.Ags), TRANS_Data_File_Tran.RECV, "|", "+", "", "")
        WriteLine(1, "")
        WriteLine(1, "GROUP", "TYPE")
        WriteLine(1, "HEADING", "TYPE_TYPE", "TYPE_DESC", "FILE_FSET")
        WriteLine(1, "UNIT", "", "", "")
        WriteLine(1, "TYPE", "X", "X", "X")
        WriteLine(1, "DATA", "ID", "Unique identifier", "")
        WriteLine(1, "DATA", "X", "Text", "")
        WriteLine(1, "DATA", "PA", "Pick list text field, abbreviations/codes listed in ABBR group", "")
        WriteLine(1, "DATA", "DT", "Date time in international format", "")
        WriteLine(1, "DATA", "0DP", "Value, 0 decimal places", "")
        WriteLine(1, "DATA", "1DP", "Value, 1 decimal places", "")
        WriteLine(1, "DATA", "2DP", "Value, 2 decimal places", "")
        WriteLine(1, "DATA", "U", "Value with differing accuracy", "")
        WriteLine(1, "DATA", "XN", "Text/numeric field", "")
        WriteLine(1, "DATA", "DMS", "Degrees:Minutes:Second", "")
        WriteLine(1, "DATA", "YN", "Y or N", "")
        WriteLine(1, "DATA", "MC", "Moisture Content", "")
        WriteLine(1, "DATA", "2SF", "Value, 2 significant digits", "")

        WriteLine(1, "")
        WriteLine(1, "GROUP", "UNIT")
        WriteLine(1, "HEADING", "UNIT_UNIT", "UNIT_DESC", "UNIT_REM", "FILE_FSET")
        WriteLine(1, "UNIT", "", "", "", "")
        WriteLine(1, "TYPE", "X", "X", "X", "X")
        WriteLine(1, "DATA", "m", "metre", "", "")
        WriteLine(1, "DATA", "mm", "millimetre", "", "")
        WriteLine(1, "DATA", "cm2", "square centimetres", "", "")
        WriteLine(1, "DATA", "ft", "feet", "", "")
        WriteLine(1, "DATA", "yyyy-mm-dd", "year month day", "", "")
        WriteLine(1, "DATA", "yyyy-mm-ddThh:mm", "year month day hours minutes", "", "")
        WriteLine(1, "DATA", "hhmm", "hours minutes", "", "")
        WriteLine(1, "DATA", "hh:mm:ss", "hours minutes seconds", "", "")
        WriteLine(1, "DATA", "%", "percentage", "", "")
        WriteLine(1, "DATA", "g/l", "grams per litre", "", "")
        WriteLine(1, "DATA", "mg/l", "milligrams per litre", "", "")
        WriteLine(1, "DATA", "%vol", "percentage volume", "", "")
        WriteLine(1, "DATA", "deg", "degrees", "", "")
        WriteLine(1, "DATA", "bar", "bar", "", "")
        WriteLine(1, "DATA", "-", "No Units", "", "")
        WriteLine(1, "DATA", "degC", "degree Celsius", "", "")
        WriteLine(1, "DATA", "l/min", "litres per minute", "", "")
        WriteLine(1, "DATA", "mm/s", "millimetres per second", "", "")
        WriteLine(1, "DATA", "MPa", "megaPascal", "", "")
        WriteLine(1, "DATA", "uS/cm", "microSiemens per centimeter", "", "")
        WriteLine(1, "DATA", "ppmv", "parts per million volume", "", "")
        ' PrintLine ends the group with a truly empty line, unlike the WriteLine separators above.
        PrintLine(1, "")
    End Sub
    ''' <summary>
    ''' Writes the PROJ group with one DATA row; no blank line follows it, so in AGS4_CREATE the
    ''' TRAN group starts right after.
    ''' </summary>
    Public Sub Group_Name_PROJ_Project_Information(PROJ As PROJ_ST)
        WriteLine(1, "GROUP", "PROJ")
        WriteLine(1, "HEADING", "PROJ_ID", "PROJ_NAME", "PROJ_LOC", "PROJ_CLNT", "PROJ_CONT", "PROJ_ENG", "PROJ_MEMO", "FILE_FSET")
        WriteLine(1, "UNIT", "", "", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "ID", "X", "X", "X", "X", "X", "X", "X")
        WriteLine(1, "DATA", Fm(PROJ.Id), Fm(PROJ.Name), Fm(PROJ.LOC), Fm(PROJ.CLNT), Fm(PROJ.CONT), Fm(PROJ.ENG), Fm(PROJ.MEMO), Fm(PROJ.FSET))
    End Sub
    ''' <summary>
    ''' Turns Nothing into an empty string so every DATA cell is written; any other value, including
    ''' a number converted to text on the way in, passes unchanged.
    ''' </summary>
    Function Fm(v As String) As String
        Fm = If(v Is Nothing, "", v)
    End Function
    ''' <summary>
    ''' Distinct layer descriptions in first-seen order, built by the ABBR writer and read by the
    ''' GEOL writer; a description's position in the list gives its legend code.
    ''' </summary>
    Dim listaStrati As List(Of String)
    ''' <summary>
    ''' Legend codes are this base plus the list position, so the first description gets 100 and the
    ''' second 101.
    ''' </summary>
    Const IndiceBaselistaStrati = 100
    ''' <summary>
    ''' Collects every distinct layer description across all locations, then writes the ABBR group:
    ''' fixed code lists plus three blocks generated from those descriptions. It rewrites Nothing
    ''' descriptions to NA inside the caller's array, so the GEOL writer later sees the same text
    ''' that was listed here.
    ''' </summary>
    Sub Group_Name_ABBR_Abbreviation_Definitions(probing As Stratigraphy_ST())
        listaStrati = New List(Of String)
        Dim L As Integer
        Dim I As Integer
        Dim Cs As String
        ' Index 0 of the location array and of each layer array is skipped; a repeated description
        ' is kept once, and the comparison is case-sensitive.
        For L = 1 To probing.GetUpperBound(0) ' PER OGNI SONDAGGIO
            For I = 1 To probing(L).GEOL.GetUpperBound(0) ' PER OGNI STRATIGRAFIA
                If (probing(L).GEOL(I).DESC Is Nothing) Then probing(L).GEOL(I).DESC = "NA"
                If Not listaStrati.Contains(probing(L).GEOL(I).DESC) Then
                    listaStrati.Add(probing(L).GEOL(I).DESC)
                End If
            Next
        Next
        WriteLine(1, "GROUP", "ABBR")
        WriteLine(1, "HEADING", "ABBR_HDNG", "ABBR_CODE", "ABBR_DESC", "ABBR_LIST", "ABBR_REM", "FILE_FSET")
        WriteLine(1, "UNIT", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "X", "X", "X", "X", "X", "X")
        WriteLine(1, "DATA", "FILE_DOCT", "DRAW", "Drawing", "AGS4", "", "")
        WriteLine(1, "DATA", "FILE_DOCT", "PH", "Photograph", "AGS4", "", "")
        WriteLine(1, "DATA", "FILE_DOCT", "REP", "Report", "AGS4", "", "")
        WriteLine(1, "DATA", "GCHM_CODE", "WS", "Water-soluble sulphate (as mg/l SO4)", "AGS4", "", "")
        WriteLine(1, "DATA", "GCHM_CODE", "PH", "Acidity/alkalinity (pH to nearest 0.1)", "AGS4", "", "")
        WriteLine(1, "DATA", "GCHM_TTYP", "WATER", "Water", "AGS4", "", "")

        'STRATIGRAPHY LEGEND LIST ASSOCIATION (FAKE CODE)
        Dim R As Integer
        For Each li In listaStrati
            ' IndexOf gives the only position of li, because the list holds no duplicates; for
            ' example, with Sand and Clay listed in that order, Clay gets code 101.
            R = IndiceBaselistaStrati + listaStrati.IndexOf(li)
            Cs = R.ToString
            WriteLine(1, "DATA", "GEOL_LEG", Cs, li, "AGS4", "", "")
        Next

        'STRATIGRAPHY FIRST GROUP
        For Each li In listaStrati
            ' Each description also serves as its own code for GEOL_GEOL, and in the next loop for
            ' GEOL_GEO2.
            WriteLine(1, "DATA", "GEOL_GEOL", li, li, "AGS4", "", "")
        Next
        For Each li In listaStrati
            WriteLine(1, "DATA", "GEOL_GEO2", li, li, "AGS4", "", "")
        Next 'OPTIONAL
        WriteLine(1, "DATA", "GEOL_BGS", "WITI", "Wilderness Till Formation" & vbTab & vbTab & "   ", "AGS4", "", "")

        WriteLine(1, "DATA", "HDPH_TYPE", "CP", "Cable percussion (shell and auger)", "AGS4", "", "")
        WriteLine(1, "DATA", "HDPH_TYPE", "IP", "Inspection pit                    ", "AGS4", "", "")

        WriteLine(1, "DATA", "LOCA_TYPE", "CP", "Cable percussion (shell and auger)", "AGS4", "", "")
        WriteLine(1, "DATA", "LOCA_TYPE", "IP", "Inspection pit                    ", "AGS4", "", "")
        WriteLine(1, "DATA", "LOCA_TYPE", "TP", "Trial pit/trench", "AGS4", "", "")

        WriteLine(1, "DATA", "ISPT_TYPE", "C", "Cone", "AGS4", "", "")
        WriteLine(1, "DATA", "ISPT_TYPE", "S", "Split spoon", "AGS4", "", "")

        WriteLine(1, "DATA", "MOND_TYPE", "GCD", "Carbon dioxide concentration", "AGS4", "", "")
        WriteLine(1, "DATA", "MOND_TYPE", "GOX", "Oxygen concentration", "AGS4", "", "")
        WriteLine(1, "DATA", "MOND_TYPE", "WDEP", "Depth to water from LOCA_ID datum", "AGS4", "", "")

        WriteLine(1, "DATA", "SAMP_TYPE", "B", "Bulk disturbed sample", "AGS4", "", "")
        WriteLine(1, "DATA", "SAMP_TYPE", "D", "Small disturbed sample", "AGS4", "", "")
        WriteLine(1, "DATA", "SAMP_TYPE", "U", "Undisturbed sample - open drive", "AGS4", "", "")
        WriteLine(1, "DATA", "SAMP_TYPE", "W", "Water sample", "AGS4", "", "")

        WriteLine(1, "DATA", "TRAN_STAT", "DRAFT", "Draft", "AGS4", "", "")
        WriteLine(1, "DATA", "FILE_DOCT", "CAL", "Calibration data", "AGS4", "", "")

        WriteLine(1, "DATA", "GCHM_CODE", "CL", "Chloride (as mg/l)", "AGS4", "", "")

        WriteLine(1, "DATA", "MONG_TYPE", "SP", "Standpipe", "AGS4", "", "")
        WriteLine(1, "DATA", "MONG_TYPE", "GMP", "Gas monitoring point", "AGS4", "", "")

        ' FILE_TYPE entries carry - in ABBR_LIST instead of AGS4.
        WriteLine(1, "DATA", "FILE_TYPE", "DWG", "AutoCAD document", "-", "", "")
        WriteLine(1, "DATA", "FILE_TYPE", "DOC", "Word97 format document", "-", "", "")
        WriteLine(1, "DATA", "FILE_TYPE", "JPG", "Image", "-", "", "")
        WriteLine(1, "DATA", "FILE_TYPE", "PDF", "Portable document format", "-", "", "")
        PrintLine(1, "")
    End Sub
    ''' <summary>
    ''' Writes one LOCA DATA row per location. When the array is Nothing, it writes nothing at all,
    ''' not even the group rows.
    ''' </summary>
    Sub Group_Name_LOCA_Location_Details(probing As Stratigraphy_ST())
        If probing Is Nothing Then
            Return
        End If
        WriteLine(1, "GROUP", "LOCA")
        WriteLine(1, "HEADING", "LOCA_ID", "LOCA_TYPE", "LOCA_STAT", "LOCA_NATE", "LOCA_NATN", "LOCA_GREF", "LOCA_GL", "LOCA_REM", "LOCA_FDEP", "LOCA_STAR", "LOCA_PURP", "LOCA_TERM", "LOCA_ENDD", "LOCA_LETT", "LOCA_LOCX", "LOCA_LOCY", "LOCA_LOCZ", "LOCA_LREF", "LOCA_DATM", "LOCA_ETRV", "LOCA_NTRV", "LOCA_LTRV", "LOCA_XTRL", "LOCA_YTRL", "LOCA_ZTRL", "LOCA_LAT", "LOCA_LON", "LOCA_ELAT", "LOCA_ELON", "LOCA_LLZ", "LOCA_LOCM", "LOCA_LOCA", "LOCA_CLST", "LOCA_ALID", "LOCA_OFFS", "LOCA_CNGE", "LOCA_TRAN", "FILE_FSET", "LOCA_CHKG", "LOCA_APPG")
        ' The UNIT and TYPE rows must keep the same column count and order as the heading, because
        ' the reader's full layout picks columns by position: counting the row kind as 0, LOCX is
        ' 15 and LAT is 26.
        WriteLine(1, "UNIT", "", "", "", "m", "m", "", "m", "", "m", "yyyy-mm-dd", "", "", "yyyy-mm-dd", "", "m", "m", "m", "", "", "m", "m", "m", "m", "m", "m", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "ID", "X", "X", "2DP", "2DP", "X", "2DP", "X", "2DP", "DT", "X", "X", "DT", "X", "2DP", "2DP", "2DP", "X", "X", "2DP", "2DP", "2DP", "2DP", "2DP", "2DP", "U", "U", "U", "U", "X", "X", "X", "X", "X", "2DP", "X", "X", "X", "X", "X")
        Dim I As Integer
        For I = 1 To UBound(probing)
            With probing(I).LOCA
                Fm(.STAR)
                ' Id is trimmed and not passed through Fm, so each location needs an Id that is
                ' not Nothing.
                WriteLine(1, "DATA", .Id.Trim(), Fm(.TYPE_E), Fm(.STAT), Fm(.NATE), Fm(.NATN), Fm(.GREF), Fm(.GL), Fm(.Rem_M), Fm(.FDEP), Fm(.STAR), Fm(.PURP), Fm(.TERM), Fm(.ENDD), Fm(.LETT), Fm(.LOCX), Fm(.LOCY), Fm(.LOCZ), Fm(.LREF), Fm(.DATM), Fm(.ETRV), Fm(.NTRV), Fm(.LTRV), Fm(.XTRL), Fm(.YTRL), Fm(.ZTRL), Fm(.lat), Fm(.LON), Fm(.ELAT), Fm(.ELON), Fm(.LLZ), Fm(.LOCM), Fm(.LOCA), Fm(.CLST), Fm(.ALID), Fm(.OFFS), Fm(.CNGE), Fm(.TRAN), Fm(.FSET), Fm(.LOCA_CHKG), Fm(.LOCA_APPG))
            End With
        Next
        PrintLine(1, "")
    End Sub
    ''' <summary>
    ''' Writes one GEOL row per layer of each location, keyed by the trimmed location id. It relies
    ''' on listaStrati from the ABBR writer, which must already have run on the same array.
    ''' </summary>
    Sub Group_Name_GEOL_Field_Geological_Descriptions(Probing As Stratigraphy_ST())
        WriteLine(1, "GROUP", "GEOL")
        WriteLine(1, "HEADING", "LOCA_ID", "GEOL_TOP", "GEOL_BASE", "GEOL_DESC", "GEOL_LEG", "GEOL_GEOL", "GEOL_GEO2", "GEOL_STAT", "GEOL_BGS", "GEOL_FORM", "GEOL_REM", "FILE_FSET")
        WriteLine(1, "UNIT", "", "m", "m", "", "", "", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "ID", "2DP", "2DP", "X", "PA", "PA", "PA", "X", "PA", "X", "X", "X")
        ' Int16 counters limit both the location count and the layers per location to 32767.
        Dim I As Int16
        Dim X As Int16
        Dim K As Integer
        For I = 1 To UBound(Probing)
            For X = 1 To UBound(Probing(I).GEOL)
                With Probing(I).GEOL(X)
                    ' For example, a layer whose description is third in listaStrati gets legend
                    ' code 102, and Fm receives that integer converted to text.
                    K = IndiceBaselistaStrati + listaStrati.IndexOf(Probing(I).GEOL(X).DESC)
                    ' Top and BASE are written as stored, without Fm.
                    WriteLine(1, "DATA", Probing(I).LOCA.Id.Trim, .Top, .BASE, Fm(Probing(I).GEOL(X).DESC), Fm(K), Fm(.GEOL), Fm(.GEO2), Fm(.STAT), Fm(.BGS), Fm(.Form_E), Fm(.REM_E), Fm(.FSET))
                End With
            Next
        Next
        PrintLine(1, "")
    End Sub
    ''' <summary>
    ''' Writes a fixed DICT group that defines two user groups, GRPH and GPHY, with their key and
    ''' value headings; it takes no data.
    ''' </summary>
    Public Sub Group_Name_DICT_User_Defined_Groups_Headings()
        WriteLine(1, "GROUP", "DICT")
        WriteLine(1, "HEADING", "DICT_TYPE", "DICT_GRP", "DICT_HDNG", "DICT_STAT", "DICT_DTYP", "DICT_DESC", "DICT_UNIT", "DICT_PGRP", "DICT_REM")
        WriteLine(1, "UNIT", "", "", "", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "PA", "X", "X", "PA", "PT", "X", "PU", "X", "X")
        WriteLine(1, "DATA", "GROUP", "GRPH", "", "", "", "Graph Data", "", "", "")
        WriteLine(1, "DATA", "HEADING", "GRPH", "LOCA_ID", "KEY", "X", "Location identifier", "", "", "")
        WriteLine(1, "DATA", "HEADING", "GRPH", "GRPH_NAME", "KEY", "X", "Graph Name", "", "", "")
        WriteLine(1, "DATA", "HEADING", "GRPH", "GRPH_DPTH", "OTHER", "2DP", "Start Depth", "m", "", "")
        WriteLine(1, "DATA", "HEADING", "GRPH", "GRPH_EDPT", "OTHER", "2DP", "End Depth", "m", "", "")
        WriteLine(1, "DATA", "HEADING", "GRPH", "GRPH_VAL", "OTHER", "U", "Value", "", "", "")

        WriteLine(1, "DATA", "GROUP", "GPHY", "", "", "", "Graph Data", "", "", "")
        WriteLine(1, "DATA", "HEADING", "GPHY", "LOCA_ID", "KEY", "X", "Location identifier", "", "", "")
        WriteLine(1, "DATA", "HEADING", "GPHY", "GPHY_NAME", "KEY", "X", "Graph Name", "", "", "")
        WriteLine(1, "DATA", "HEADING", "GPHY", "GPHY_DPTH", "OTHER", "2DP", "Depth", "m", "", "")
        WriteLine(1, "DATA", "HEADING", "GPHY", "GPHY_VAL", "OTHER", "U", "Value", "", "", "")
        PrintLine(1, "")
    End Sub
    ''' <summary>
    ''' Writes one DCPG row per location, with fixed values for depth (0.00), zero reading (0),
    ''' method and status (Checked).
    ''' </summary>
    Public Sub Group_Name_DCPG_Dynamic_Cone_Penetrometer_Tests(Probing As Stratigraphy_ST())
        WriteLine(1, "GROUP", "DCPG")
        WriteLine(1, "HEADING", "LOCA_ID", "DCPG_DATE", "DCPG_TESN", "DCPG_DPTH", "DCPG_ZERO", "DCPG_LREM", "DCPG_REM", "DCPG_ENV", "DCPG_METH", "DCPG_CONT", "DCPG_CRED", "TEST_STAT", "FILE_FSET")
        WriteLine(1, "UNIT", "", "yyyy-mm-dd", "", "m", "mm", "", "", "", "", "", "", "", "")
        WriteLine(1, "TYPE", "ID", "DT", "X", "2DP", "0DP", "X", "X", "X", "X", "X", "X", "X", "X")
        Dim I As Integer
        For I = 1 To UBound(Probing)
            Dim LOCA_ID = Probing(I).LOCA.Id.Trim
            ' The test date is the location's start date in yyyy-MM-dd when it parses, and is
            ' empty otherwise.
            Dim STAR As String = If(IsDate(Probing(I).LOCA.STAR), Format(CDate(Probing(I).LOCA.STAR), "yyyy-MM-dd"), "")
            ' The test number is the location's array index, so the numbers run from 1.
            Dim DCPG_TESN As String = CStr(I)
            Dim DCPG_DPTH = "0.00"
            Dim DCPG_ZERO = "0"
            Dim DCPG_LREM = ""
            Dim DCPG_REM = ""
            Dim DCPG_ENV = ""
            Dim DCPG_METH = "Dynamic continuos"
            Dim DCPG_CONT = ""
            Dim DCPG_CRED = ""
            Dim TEST_STAT = "Checked"
            WriteLine(1, "DATA", LOCA_ID, STAR, DCPG_TESN, DCPG_DPTH, DCPG_ZERO, DCPG_LREM, DCPG_REM, DCPG_ENV, DCPG_METH, DCPG_CONT, DCPG_CRED, TEST_STAT, "")
        Next
        PrintLine(1, "")
    End Sub
    ''' <summary>
    ''' Opens the output as file number 1, which every writer uses, creating or overwriting the
    ''' file. An empty name returns before anything is opened. The writer order matters, because
    ''' ABBR fills listaStrati before GEOL reads it.
    ''' </summary>
    Sub AGS4_CREATE(filename As String, ByVal PROJ As PROJ_ST, ByVal TRANS_Data_File_Tran As TRAN_ST, ByVal Probing As Stratigraphy_ST())
        If filename.Length = 0 Then Exit Sub
        FileOpen(1, filename, OpenMode.Output)
        Group_Name_PROJ_Project_Information(PROJ)
        Group_TRAN_TYPE_UNIT(TRANS_Data_File_Tran)
        Group_Name_ABBR_Abbreviation_Definitions(Probing)
        Group_Name_LOCA_Location_Details(Probing)
        Group_Name_GEOL_Field_Geological_Descriptions(Probing)
        Group_Name_DCPG_Dynamic_Cone_Penetrometer_Tests(Probing)
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Strips every double quote from each element of the array in place; the array is late-bound
    ''' and passed by reference, and the returned string is always empty.
    ''' </summary>
    Public Function RemoveApex(ByRef Rv) As String
        Dim X As Int16
        For X = 0 To UBound(Rv)
            Rv(X) = Replace(Rv(X), Chr(34), "")
        Next
        RemoveApex = ""
    End Function
    ''' <summary>
    ''' Treats a comma as the decimal separator before Val, so "12,5" gives 12.5; Val stops at the
    ''' first character it cannot read, and gives 0 for text with no leading number.
    ''' </summary>
    Public Function Valr(V As String) As Double
        Valr = Val(V.Replace(",", "."))
    End Function
    ''' <summary>
    ''' Reads a file in the quoted layout written above into the ByRef arguments. DATA rows are
    ''' routed by the current group; rows in TYPE, UNIT, ABBR, DCPG and SAMP are read but dropped.
    ''' Any runtime error jumps to ERR_PUNTO, which closes the file and shows a message, leaving the
    ''' arguments filled as far as reading had reached.
    ''' </summary>
    Sub AGS4_IMPORTING(ByRef Filename As String, ByRef PROJ As PROJ_ST, _
            ByRef TRANS_Data_File_Tran As TRAN_ST, _
            ByRef Probing As Stratigraphy_ST())
        Dim Aa As String
        Dim Bb As String
        Dim Arr
        Dim LOCA_Index As Int16
        Dim GEOL_Index As Integer = 0
        Dim GRUPPO_ATTUALE As String = ""
        Dim Dimensione As Integer
        ' The handler covers opening as well as parsing, so a missing file and an index beyond a
        ' row's fields both end at the message box.
        On Error GoTo ERR_PUNTO
        FileOpen(1, Filename, OpenMode.Input)
        Do While Not EOF(1)
            Dim currentLine = LineInput(1)
            Arr = Split(currentLine, """,""")
            ' Fields are split on the "," between two quoted fields, so a comma inside a field stays
            ' in it. Blank lines and one-field lines are skipped; a line needs at least two fields
            ' to be read.
            If Len(Trim(currentLine)) <> 0 AndAlso UBound(Arr) >= 1 Then
                ' This removes the outer quotes of the first and last fields and every quote inside
                ' a field.
                RemoveApex(Arr)
                ' Aa is the row kind (GROUP, HEADING, UNIT, TYPE or DATA); Bb is the second field,
                ' which for DATA rows is the first value.
                Aa = Arr(0) : Bb = Arr(1)
                ' The group switch tests every row, not only GROUP rows; a group name not listed
                ' here leaves the previous group current.
                If Bb = "PROJ" Then GRUPPO_ATTUALE = "PROJ"
                If Bb = "TRAN" Then GRUPPO_ATTUALE = "TRAN"
                If Bb = "TYPE" Then GRUPPO_ATTUALE = "TYPE"
                If Bb = "UNIT" Then GRUPPO_ATTUALE = "UNIT"
                If Bb = "ABBR" Then GRUPPO_ATTUALE = "ABBR"
                If Bb = "LOCA" Then
                    GRUPPO_ATTUALE = "LOCA"
                    ' A new LOCA group restarts at index 1, and each row resizes the array to
                    ' exactly its own index.
                    LOCA_Index = 0
                End If
                If Bb = "GEOL" Then
                    GRUPPO_ATTUALE = "GEOL"
                    ' These values are replaced by the id search below for each GEOL row.
                    LOCA_Index = 1
                    GEOL_Index = 0
                End If
                If Bb = "DCPG" Then GRUPPO_ATTUALE = "DCPG"
                If Bb = "SAMP" Then GRUPPO_ATTUALE = "SAMP"
                If GRUPPO_ATTUALE = "PROJ" Then

                    If Aa = "DATA" Then
                        ' When the row has more than three values, location, client, contractor
                        ' and engineer are taken from positions 3 to 6; memo and FSET are not read
                        ' back.
                        Dimensione = UBound(Arr)
                        PROJ.Id = Arr(1)
                        PROJ.Name = Arr(2)
                        If Dimensione > 3 Then
                            PROJ.LOC = Arr(3)
                            PROJ.CLNT = Arr(4)
                            PROJ.CONT = Arr(5)
                            PROJ.ENG = Arr(6)
                        End If
                    End If

                ElseIf GRUPPO_ATTUALE = "TRAN" Then

                    If Aa = "DATA" Then
                        Dimensione = UBound(Arr)
                        ' The positions follow the TRAN writer: 2 is the date and 6 the AGS
                        ' version, and RECV at 7 is read only when the row has it.
                        TRANS_Data_File_Tran.Date_Renamed = Arr(2)
                        TRANS_Data_File_Tran.Ags = Arr(6)
                        If Dimensione > 6 Then
                            TRANS_Data_File_Tran.RECV = Arr(7)
                        End If
                    End If
                ElseIf GRUPPO_ATTUALE = "LOCA" Then
                    If Aa = "DATA" Then
                        LOCA_Index += 1
                        ' Grows the location array by one, keeping earlier entries, and gives the
                        ' new location a one-slot GEOL array whose slot 0 stays empty, so its
                        ' layers start at 1. Probing may be Nothing on entry.
                        ReDim Preserve Probing(LOCA_Index)
                        ReDim Preserve Probing(LOCA_Index).GEOL(0)
                        With Probing(LOCA_Index).LOCA
                            Dimensione = UBound(Arr)
                            ' A row with exactly six values uses a short layout: id, type, X, Y, Z
                            ' and final depth. The numbers pass through Valr and are stored back
                            ' as text in the current culture's format, so "12,50" is read as 12.5.
                            ' Any other width uses the full layout written by the LOCA writer.
                            If Dimensione = 6 Then
                                .Id = Arr(1)
                                .TYPE_E = Arr(2)
                                .FDEP = Valr(Arr(6))
                                .LOCX = Valr(Arr(3))
                                .LOCY = Valr(Arr(4))
                                .LOCZ = Valr(Arr(5))
                            Else
                                ' The full layout is read as raw text: GL at 7, FDEP at 9, LOCX to
                                ' LOCZ at 15 to 17, and latitude and longitude at 26 and 27; the
                                ' other columns are not read back.
                                .Id = Arr(1)
                                .GL = Arr(7)
                                .FDEP = Arr(9)
                                .LOCX = Arr(15)
                                .LOCY = Arr(16)
                                .LOCZ = Arr(17)
                                .lat = Arr(26)
                                .LON = Arr(27)
                            End If
                        End With
                    End If
                ElseIf GRUPPO_ATTUALE = "GEOL" Then
                    If Aa = "DATA" Then
                        ' Each row is added after the layers already read for the location with its
                        ' id; a row whose id no LOCA row had is skipped.
                        For LOCA_Index = 1 To Probing.GetUpperBound(0)
                            If Arr(1) = Probing(LOCA_Index).LOCA.Id Then Exit For
                        Next
                        If LOCA_Index <= Probing.GetUpperBound(0) Then
                            ' The new layer goes after the last one, so a first layer lands at
                            ' index 1 because slot 0 already exists.
                            GEOL_Index = UBound(Probing(LOCA_Index).GEOL) + 1
                            ReDim Preserve Probing(LOCA_Index).GEOL(GEOL_Index)
                            Probing(LOCA_Index).GEOL(GEOL_Index).Top = Arr(2)
                            Probing(LOCA_Index).GEOL(GEOL_Index).BASE = Arr(3)
                            Probing(LOCA_Index).GEOL(GEOL_Index).DESC = Arr(4)
                        End If
                    End If
                End If
            End If
        Loop
        FileClose(1)
        Exit Sub
' Error exit: closes file number 1 and tells the user, keeping whatever the arguments received
' before the error.
ERR_PUNTO:
        FileClose(1)
        MsgBox("Error reading file!", MsgBoxStyle.Information)
        Exit Sub
    End Sub
End Class
