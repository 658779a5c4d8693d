' Handles commands typed into a status-bar text box. BarraStato_TxtInfo_KeyPress cleans the text
' and runs a help request through an external program whose path comes from saved settings. Other
' commands are dispatched to actions: closing the main form, opening addresses, launching
' programs, prompting for values, or sending a keystroke. BarraStato_ExcuteProgramm looks up and
' starts a program, returning 1 so the caller clears the command. BarraStato_TxtInfo_Change maps
' text to a command name by first substring match. The module-level fields keep prompted values
' between calls.
Imports DXF.DirectCad
Friend Module Module_BarraStatoTexInfo
    Public User_CommandX, User_CommandY, User_CommandR As Single
    Public SpessoreLinee As Single
    ''' <summary>
    ''' Holds the last X/Y/R text entered, so the next prompt starts from it.
    ''' </summary>
    Private gp As String
    Public Function BarraStato_TxtInfo_KeyPress(ByRef A As String) As String
        Dim comandoarray As Object
        Dim cmd As String
        Dim helpPath As String
        Dim sa As String = ""
        '
        On Error Resume Next
        ' A is ByRef, so the caller's variable also receives the trimmed, cleaned text.
        A = Replace(A, ax.ir(11014), "")
        A = Trim(A)
        '
        cmd = Replace(A, ax.ir(11055), "")
        cmd = Replace(cmd, ax.ir(56959), "")
        cmd = Trim(cmd)
        cmd = Replace(cmd, ax.ir(56962), "")
        cmd = UCase(cmd)
        '
        If InStr(UCase(cmd), ax.ir(56536)) <> 0 Then
            comandoarray = Split(cmd, ax.ir(56528))
            If UBound(comandoarray) > 0 Then sa = CStr(comandoarray(1))
            helpPath = GetSetting(ax.ir(49216), ax.ir(49238), ax.ir(49251), "")
            If System.IO.File.Exists(helpPath) Then
                Shell(helpPath & ax.ir(56528) & sa, AppWinStyle.NormalFocus)
                Exit Function
            End If
        End If
        '
        Select Case cmd
            Case ax.ir(51199)
                MDIFORM1.Close()
            Case ax.ir(51195)
            Case ax.ir(50246)
                ' The setting's default doubles as a sentinel: if the default comes back, a fixed
                ' address is used. Otherwise the stored value is inserted into the address twice,
                ' once lower-case and once upper-case.
                Dim lookupdata As String = GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(49238), ax.ir(64209), ax.ir(64232))
                Dim url As String
                If lookupdata = ax.ir(64232) Then
                    url = ax.ir(64229)
                Else
                    url = ax.ir(64342) & LCase(lookupdata) & ax.ir(64384) & UCase(lookupdata)
                End If
                Process.Start(url)
            Case ax.ir(50242), ax.ir(50268), ax.ir(50279), ax.ir(50274), ax.ir(50305), ax.ir(52123), ax.ir(52175)
                If cmd = ax.ir(52175) Then cmd = ax.ir(52123)
                ' Clearing cmd makes the function exit at the empty check after the Select, so no
                ' keystroke or help is triggered.
                cmd = ""
            Case ax.ir(52169), ax.ir(52164)
                cmd = ""
            Case ax.ir(52190)
            Case ax.ir(52183)
            Case ax.ir(51604)
            Case ax.ir(51654)
                SendKeys.Send(ax.ir(64427))
                cmd = ""
            Case ax.ir(51677), ax.ir(52821)
                Process.Start(ax.ir(64459))
            Case ax.ir(52579), ax.ir(52644), ax.ir(52716), ax.ir(52723), ax.ir(61967), ax.ir(61959)
                Process.Start(ax.ir(64507))
                cmd = ""
            Case ax.ir(61952), ax.ir(61976), ax.ir(61992), ax.ir(62381), ax.ir(62395), ax.ir(62413), ax.ir(62417), ax.ir(62435), ax.ir(61446), ax.ir(61471), ax.ir(61463), ax.ir(61456), ax.ir(61484), ax.ir(61549), ax.ir(61552), ax.ir(61692), ax.ir(61685), ax.ir(61705)
                ' cmd is cleared only when a program was actually started. Otherwise it continues
                ' to the trailing checks.
                If BarraStato_ExcuteProgramm(cmd) = 1 Then
                    cmd = ""
                End If
            Case ax.ir(63125), ax.ir(63219), ax.ir(63241), ax.ir(63390)
                ' Under On Error Resume Next, a non-numeric entry fails the conversion and leaves
                ' SpessoreLinee unchanged.
                SpessoreLinee = InputBox(ax.ir(64536), My.Application.Info.Title, 1)
            Case ax.ir(63398)
                If Len(gp) <= 0 Then gp = ax.ir(64556)
                ' The prompt is prefilled with gp, so the previous entry is offered again.
                gp = InputBox(ax.ir(63398), My.Application.Info.Title, gp)
                ' gp is expected to split into three parts for X, Y and R. A missing part raises
                ' an index error that is skipped, keeping that field's old value.
                comandoarray = Split(gp, ax.ir(64548))
                User_CommandX = comandoarray(0)
                User_CommandY = comandoarray(1)
                User_CommandR = comandoarray(2)
            Case ax.ir(63417)
                Process.Start(ax.ir(64603))
            Case ax.ir(63410), ax.ir(63437), ax.ir(63468), ax.ir(62484), ax.ir(62513)
                helpPath = GetSetting(ax.ir(64645), ax.ir(49238), ax.ir(49251), "")
                If System.IO.File.Exists(helpPath) Then Shell(helpPath, AppWinStyle.NormalFocus)
            Case ax.ir(62536), ax.ir(62530), ax.ir(62557), ax.ir(62569), ax.ir(64223)
        End Select
        '
        If cmd = "" Then
            Exit Function
        End If
        '
        If Left(cmd, 3) = ax.ir(58124) Then
            Process.Start(My.Settings.UrlReport)
        ElseIf Right(cmd, 1) = ax.ir(57700) Then
            Help.ShowHelp(Nothing, ClassPub.HelpFile, HelpNavigator.Index, ax.ir(57704))
        Else
            ' Only single-character commands are forwarded as a keystroke, lower-cased after a
            ' fixed prefix.
            If Len(cmd) = 1 Then
                SendKeys.Send(ax.ir(57698) & LCase(cmd))
            End If
        End If
        '
    End Function
    ''' <summary>
    ''' Returns 1 after starting the program. If no case matches or the file does not exist, it
    ''' returns the Short default 0. Several cases share a setting, and one case reads a setting
    ''' with an empty application name.
    ''' </summary>
    Public Function BarraStato_ExcuteProgramm(ByRef A As String) As Short
        Dim prgpath As String = ""
        '
        Select Case A
            Case ax.ir(58992)
                prgpath = GetSetting(ax.ir(40180), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(59038), ax.ir(36994), ax.ir(37026)
                prgpath = GetSetting(ax.ir(40322), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40547)
                prgpath = GetSetting(ax.ir(40352), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40574)
                prgpath = GetSetting("", ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40586)
                prgpath = GetSetting(ax.ir(33170), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40721)
                prgpath = GetSetting(ax.ir(33211), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40737)
                prgpath = GetSetting(ax.ir(33216), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40754), ax.ir(40078)
                prgpath = GetSetting(ax.ir(33258), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40074)
                prgpath = GetSetting(ax.ir(33270), ax.ir(40196), ax.ir(40210), "")
            Case ax.ir(40092), ax.ir(40188)
                prgpath = GetSetting(ax.ir(34326), ax.ir(40196), ax.ir(40210), "")
        End Select
        '
        If System.IO.File.Exists(prgpath) Then
            Process.Start(prgpath)
            Return 1
        End If

    End Function
    ''' <summary>
    ''' Lower-cases A in place and tests the substrings in order, so the first match wins. One match
    ''' deliberately yields an empty command, as does no match at all.
    ''' </summary>
    Public Function BarraStato_TxtInfo_Change(ByRef A As String) As Object
        On Error Resume Next
        Dim mActiveCommand As String = ""
        '
        A = LCase(A)
        '
        If InStr(A, ax.ir(34449)) Then
            mActiveCommand = ax.ir(34491)
        ElseIf InStr(A, ax.ir(35086)) Then
            mActiveCommand = ax.ir(35077)
        ElseIf InStr(A, ax.ir(36456)) Then
            mActiveCommand = ax.ir(36474)
        ElseIf InStr(A, ax.ir(36492)) Then
            mActiveCommand = ax.ir(36486)
        ElseIf InStr(A, ax.ir(45882)) Then
            mActiveCommand = ax.ir(45872)
        ElseIf InStr(A, ax.ir(45893)) Then
            mActiveCommand = ""
        ElseIf InStr(A, ax.ir(45889)) Then
            mActiveCommand = ax.ir(45916)
        ElseIf InStr(A, ax.ir(45908)) Then
            mActiveCommand = ax.ir(45928)
        ElseIf InStr(A, ax.ir(45977)) Then
            mActiveCommand = ax.ir(45984)
        ElseIf InStr(A, ax.ir(46039)) Then
            mActiveCommand = ax.ir(46068)
        ElseIf InStr(A, ax.ir(45068)) Then
            mActiveCommand = ax.ir(45060)
        ElseIf InStr(A, ax.ir(45090)) Then
            mActiveCommand = ax.ir(45115)
        ElseIf InStr(A, ax.ir(45132)) Then
            mActiveCommand = ax.ir(45128)
        ElseIf InStr(A, ax.ir(45123)) Then
            mActiveCommand = ax.ir(45154)
        End If
        '
        Return mActiveCommand

    End Function
End Module
