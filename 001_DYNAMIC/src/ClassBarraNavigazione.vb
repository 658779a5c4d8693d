' Turns one line of typed text into an action or a computed value. The constructor reads up to
' thirty program paths from per-application registry settings into Programmi.
' BarraStato_TxtInfo_KeyPress normalizes the input and sends it one of three ways: to
' EvaluateExpression when it matches a pattern, to a fixed table of commands (message box, shell
' launch, help file, keystrokes), or to BarraStato_ExcuteProgramm, which looks the text up in
' Programmi. BarraStato_TxtInfo_Change is separate and maps text to a replacement string by
' substring.
Imports System.Text.RegularExpressions

Public Class ClassBarraNavigazione

    ''' <summary>
    ''' Holds 37 application names; the constructor passes only entries 0 to 29 to GetSetting.
    ''' </summary>
    Private KEY_REG(36) As String
    ''' <summary>
    ''' Boxed Prog values, filled once in New and searched in insertion order by
    ''' BarraStato_ExcuteProgramm.
    ''' </summary>
    Private Programmi As ArrayList

    Private m_Primatives As Hashtable

    ''' <summary>
    ''' A smaller value binds more loosely. The operator with the smallest value at parenthesis
    ''' depth zero becomes the split point, so it is applied last. None (11) means no operator has
    ''' been recorded yet.
    ''' </summary>
    Private Enum Precedence As Integer
        None = 11
        Unary = 10
        Power = 9
        Times = 8
        Div = 7
        IntDiv = 6
        Modulus = 5
        Plus = 4
    End Enum

    ''' <summary>
    ''' Nome is the file name without extension and is what typed text is matched against; path is
    ''' what gets launched.
    ''' </summary>
    Private Structure Prog
        Public Nome As String
        Public path As String
    End Structure

    Public Sub New()

        KEY_REG(0) = ir(33441)
        KEY_REG(1) = ir(33479)
        KEY_REG(2) = ir(33494)
        KEY_REG(3) = ir(33510)
        KEY_REG(4) = ir(34579)
        KEY_REG(5) = ir(35186)
        KEY_REG(6) = ir(36529)
        KEY_REG(7) = ir(35936)
        KEY_REG(8) = ir(36001)
        KEY_REG(9) = ir(36076)
        KEY_REG(10) = ir(36239)
        KEY_REG(11) = ir(36261)
        KEY_REG(12) = ir(36291)
        KEY_REG(13) = ir(36336)
        KEY_REG(14) = ir(45610)
        KEY_REG(15) = ir(45646)
        KEY_REG(16) = ir(45662)
        KEY_REG(17) = ir(45695)
        KEY_REG(18) = ir(45697)
        KEY_REG(19) = ir(45754)
        KEY_REG(20) = ir(46795)
        KEY_REG(21) = ir(46818)
        KEY_REG(22) = ir(46856)
        KEY_REG(23) = ir(46870)
        KEY_REG(24) = ir(46890)
        KEY_REG(25) = ir(46908)
        KEY_REG(26) = ir(46901)
        KEY_REG(27) = ir(46943)
        KEY_REG(28) = ir(46958)
        KEY_REG(29) = ir(46973)
        KEY_REG(30) = ir(46987)
        KEY_REG(31) = ir(47004)
        KEY_REG(32) = ir(47016)
        KEY_REG(33) = ir(48110)
        KEY_REG(34) = ir(48125)
        KEY_REG(35) = ir(48112)
        KEY_REG(36) = ir(41552)

        Dim SezioneComboBox As String = ir(41571)
        Dim KeyComboBox As String = ir(41624)
        Dim ValueKeyComboBox As String
        Dim PathProgramma As String
        Dim NomeProgramma As String
        Dim prg As Prog

        Programmi = New ArrayList

        ' Only the first thirty names are scanned. An empty name is skipped rather than passed to
        ' GetSetting as an application name.
        For i As Integer = 0 To 29


            If KEY_REG(i) = "" Then Continue For ' a blank (hidden) key names no registry section
            ' A missing setting yields "", and File.Exists("") is False, so such entries and stale
            ' paths are never added. Two settings that point to programs with the same file name
            ' both get added, and lookup finds the first.
            ValueKeyComboBox = GetSetting(KEY_REG(i), SezioneComboBox, KeyComboBox, "")

            If IO.File.Exists(ValueKeyComboBox) Then

                PathProgramma = ValueKeyComboBox

                NomeProgramma = IO.Path.GetFileNameWithoutExtension(PathProgramma)

                prg = New Prog
                prg.Nome = NomeProgramma
                prg.path = PathProgramma

                Programmi.Add(prg)

            End If


        Next


    End Sub

    ''' <summary>
    ''' Returns "" when nothing matches. Because this is an ElseIf chain, only the first test whose
    ''' substring occurs in the text counts, so reordering the tests changes results for text that
    ''' contains more than one key.
    ''' </summary>
    Function BarraStato_TxtInfo_Change(ByVal A As String) As String

        Dim A_Modificata As String

        A_Modificata = ""
        ' Lowercasing first makes every InStr test insensitive to the case of the input.
        A = LCase(A)


        If InStr(A, ir(42862)) > 0 Then
            A_Modificata = ir(42852)
        ElseIf InStr(A, ir(42916)) > 0 Then
            A_Modificata = ir(42939)
        ElseIf InStr(A, ir(42951)) > 0 Then
            A_Modificata = ir(42108)
        ElseIf InStr(A, ir(42101)) > 0 Then
            A_Modificata = ir(42136)
        ElseIf InStr(A, ir(42473)) > 0 Then
            A_Modificata = ir(42485)
        ElseIf InStr(A, ir(43562)) > 0 Then
            A_Modificata = ir(43070)
        ElseIf InStr(A, ir(43469)) > 0 Then
            A_Modificata = ir(43493)
        ElseIf InStr(A, ir(82594)) > 0 Then
            A_Modificata = ir(82623)
        ElseIf InStr(A, ir(94942)) > 0 Then
            A_Modificata = ir(94995)
        ElseIf InStr(A, ir(95021)) > 0 Then
            A_Modificata = ir(95017)
        ElseIf InStr(A, ir(95036)) > 0 Then
            A_Modificata = ir(95054)
        ElseIf InStr(A, ir(95049)) > 0 Then
            A_Modificata = ir(95042)
        ElseIf InStr(A, ir(95059)) > 0 Then
            A_Modificata = ir(95087)
        ElseIf InStr(A, ir(95082)) > 0 Then
            A_Modificata = ir(95079)
        ElseIf InStr(A, ir(95072)) > 0 Then
            A_Modificata = ir(95099)
        End If

        Return A_Modificata

    End Function


    ''' <summary>
    ''' Always returns ir(3581) unless the input starts with the ir(94326) prefix (returns "") or
    ''' matches the expression pattern (returns the numeric result as text).
    ''' </summary>
    Function BarraStato_TxtInfo_KeyPress(ByVal A As String, ByVal MdiForm1 As Form) As String

        ' A runtime error resumes at the next statement. If the evaluation in the Return throws,
        ' control drops past the End If into the Select Case instead of raising.
        On Error Resume Next

        A = Replace(A, Environment.NewLine, "")

        A = Trim(A)

        If A.StartsWith(ir(94326)) Then Return ""

        Dim sIn As String

        ' Three substrings are stripped and the text is uppercased. Every Case label and the regex
        ' therefore see this reduced form, while A keeps the original text.
        sIn = Replace(A, ir(94433), "")
        sIn = Replace(sIn, ir(94463), "")
        sIn = Trim(sIn)
        sIn = Replace(sIn, ir(94472), "")

        sIn = UCase(sIn)
        Dim pattern As String = ir(94495)

        ' A successful match is the only route to the evaluator.
        Dim regexObj As Regex = New Regex(pattern)

        Dim matchResults As Match = regexObj.Match(sIn)

        'Trova una espressione valida ?

        If matchResults.Success Then

            'si

            Return BarraNavigazione.EvaluateExpression(sIn)

        End If


        'Nel caso di un indirizzzo del Web

        Select Case sIn
            Case ir(94485), ir(94480)
                MessageBox.Show(sIn & ir(93094) & LicenzaGPA_WP.NameUser)

            Case ir(90532), ir(90607), ir(90599), ir(91654), ir(91678), ir(91667)
                ' UseShellExecute lets the shell open the target through its registered handler
                ' instead of requiring an executable path.
                System.Diagnostics.Process.Start(New ProcessStartInfo(sIn) With {.UseShellExecute = True})

            Case ir(91691), ir(91790)
                Help.ShowHelp(MdiForm1, HelpFile)

            Case ir(91338)
                ' SendKeys delivers the keystrokes to whichever window is active when the call
                ' runs.
                SendKeys.Send(ir(92165))
            Case ir(91355)


            Case ir(92704), ir(92966)

                Dim startInfo As New ProcessStartInfo(ir(92205)) ' URL della pagina web da aprire e infine il comando per aprire li URL
                startInfo.UseShellExecute = True
                Process.Start(startInfo)

            Case ir(92985), ir(93021), ir(93071)

                Dim startInfo As New ProcessStartInfo(ir(92212)) ' URL della pagina web da aprire e infine il comando per aprire li URL
                startInfo.UseShellExecute = True
                Process.Start(startInfo)

            Case ir(93056)

                Dim startInfo As New ProcessStartInfo(ir(92287)) ' URL della pagina web da aprire e infine il comando per aprire li URL
                startInfo.UseShellExecute = True
                Process.Start(startInfo)


            Case ir(93081)

                Dim startInfo As New ProcessStartInfo(ir(92316)) ' URL della pagina web da aprire e infine il comando per aprire li URL
                startInfo.UseShellExecute = True
                Process.Start(startInfo)

            Case ir(93102)

                Dim startInfo As New ProcessStartInfo(ir(92345)) ' URL della pagina web da aprire e infine il comando per aprire li URL
                startInfo.UseShellExecute = True
                Process.Start(startInfo)


            Case Else
                ' ir(94472) was removed from sIn earlier, so it is added back in front before the
                ' shell launch.
                If sIn.Contains(ir(69794)) Then

                    Dim startInfo As New ProcessStartInfo(ir(94472) & sIn) ' URL della pagina web da aprire e infine il comando per aprire li URL
                    startInfo.UseShellExecute = True
                    Process.Start(startInfo)

                ElseIf sIn.Contains(ir(72473)) Then
                    ' The help keyword comes from the original-case A, not the uppercased sIn.
                    Help.ShowHelp(MdiForm1, HelpFile, HelpNavigator.KeywordIndex, Replace(A, ir(72473), ""))
                ElseIf BarraStato_ExcuteProgramm(sIn) = 1 Then
                    sIn = ir(3581)
                End If
        End Select

        Return ir(3581)

    End Function


    ''' <summary>
    ''' Splits the string at the loosest top-level operator, evaluates both sides recursively and
    ''' combines them. Parentheses, a leading sign and named functions are peeled off the same way,
    ''' and Double.Parse is the base case. The rightmost of several equally loose operators wins, so
    ''' 8 minus 3 minus 2 splits into (8 minus 3) and 2, giving 3.
    ''' </summary>
    Private Function EvaluateExpression(ByVal expression As String) As Double

        Dim sign As Boolean
        Dim unary As Boolean

        Dim currentLevel As Integer

        '// Used to find the operator with the lowest precedence
        Dim lowerPrecedence As Precedence = Precedence.None

        '// We store its index
        Dim index As Integer
        '// Remove spaces if any


        Dim s As String
        Dim s1 As String
        Dim s2 As String

        s1 = ""
        s2 = ""


        ' Removing these characters up front means the later per-character skip never fires.
        Dim exp As String = expression.Replace(ir(73513), "")


        Dim length As Integer = Len(exp)

        ' An empty operand evaluates to 0. For 5 times nothing, s2 is "", so the result is 0, not
        ' an error.
        If length = 0 Then
            Return 0.0
        End If

        ' The start of the string counts as just after an operator, so a leading plus or minus is
        ' treated as a sign.
        sign = True

        For i As Integer = 0 To length - 1

            s = exp.Substring(i, 1)


            unary = False

            If s = ir(73513) Then

                '  // Just skip it
            ElseIf s = ir(72974) Then

                '  // Left parenthesis
                currentLevel = currentLevel + 1
                ' A plus or minus right after an opening parenthesis is a sign, not a split point.
                unary = True

            ElseIf s = ir(72972) Then

                '  // Right parenthesis
                currentLevel = currentLevel - 1
                unary = False

                ' A closing parenthesis with no opener before it is rejected at once.
                If currentLevel < 0 Then
                    Throw New FormatException(ir(72970) & expression & ir(73002))
                End If

            ElseIf currentLevel = 0 Then

                Select Case s

                    Case ir(72996), ir(72994), ir(72992), ir(73022), ir(73010), ir(73091), ir(73089)

                        unary = True

                        Select Case s

                            Case ir(72996) '// Power
                                ' Using >= lets a later operator of equal rank replace the earlier
                                ' one. That makes the rightmost occurrence the split point and
                                ' keeps evaluation left-associative.
                                If lowerPrecedence >= Precedence.Power Then
                                    lowerPrecedence = Precedence.Power
                                    index = i
                                End If

                            Case ir(72994)
                                '// Times
                                If lowerPrecedence >= Precedence.Times Then
                                    lowerPrecedence = Precedence.Times
                                    index = i
                                End If

                            Case ir(72992)
                                '// Div
                                If lowerPrecedence >= Precedence.Times Then
                                    lowerPrecedence = Precedence.Times
                                    index = i
                                End If

                            Case ir(73022)
                                '// Integer Div
                                If lowerPrecedence >= Precedence.IntDiv Then
                                    lowerPrecedence = Precedence.IntDiv
                                    index = i
                                End If

                            Case ir(73010)

                                '// Modulus
                                If lowerPrecedence >= Precedence.Modulus Then
                                    lowerPrecedence = Precedence.Modulus
                                    index = i
                                End If

                            Case ir(73091), ir(73089)
                                '// Plus or minus
                                '// Plus or minus sign can also be unary, ie +5 or -8
                                '// The if clause takes care of unary plus and minus
                                '// If currentLevel <> 0, no operator can be unary
                                If Not sign And lowerPrecedence >= Precedence.Plus Then
                                    lowerPrecedence = Precedence.Plus
                                    index = i
                                End If
                        End Select
                End Select
            End If

            ' The next character learns whether it directly follows an operator or an opening
            ' parenthesis.
            sign = unary

        Next

        ' Openers left unclosed at the end are rejected as well.
        If currentLevel <> 0 Then
            Throw New FormatException(ir(73150) & expression & ir(73002))
        End If

        ' True whenever any top-level operator was recorded. The unary prefixes below only run
        ' when none was found, so for minus 3 power 2 the split is on the power, giving (−3)^2 =
        ' 9.
        If lowerPrecedence <= Precedence.Unary Then

            s1 = exp.Substring(0, index)

            s2 = exp.Substring(index + 1)

            Select Case exp.Substring(index, 1)

                Case ir(72996)
                    Return Math.Pow(EvaluateExpression(s1), EvaluateExpression(s2))

                Case ir(72994)
                    Return EvaluateExpression(s1) * EvaluateExpression(s2)

                Case ir(72992)
                    Return EvaluateExpression(s1) / EvaluateExpression(s2)

                Case ir(73022)
                    ' CLng rounds each side to the nearest integer (ties to even) before integer
                    ' division. A zero divisor raises DivideByZeroException.
                    Return CLng((EvaluateExpression(s1))) \ CLng((EvaluateExpression(s2)))

                Case ir(73010)
                    Return EvaluateExpression(s1) Mod EvaluateExpression(s2)

                Case ir(73091)
                    Return EvaluateExpression(s1) + EvaluateExpression(s2)

                Case ir(73089)
                    Return EvaluateExpression(s1) - EvaluateExpression(s2)
            End Select
        End If

        '// Ahh, we know we have just a number, not an expression

        '// Is it a number in parentheses ?
        If exp.StartsWith(ir(72974)) And exp.EndsWith(ir(72972)) Then
            ' Reached only when no operator sits at depth zero, so the outer pair of parentheses
            ' wraps the whole string.
            Return EvaluateExpression(exp.Substring(1, length - 2))

            '// Is it a negative number or ahem, a subtraction :-) ?
        ElseIf exp.StartsWith(ir(73089)) Then
            Return -EvaluateExpression(exp.Substring(1))

        ElseIf exp.StartsWith(ir(73091)) Then
            Return EvaluateExpression(exp.Substring(1))


        ElseIf length > 5 And exp.EndsWith(ir(72972)) Then

            '// May be a function ?
            '// let's extract the possible arg and test for a function

            '// Trova il primo ( dopo il quale deve esserci una funzione
            Dim extendedindex As Integer = exp.IndexOf(ir(72974))

            If extendedindex > 0 Then
                s1 = exp.Substring(0, extendedindex)
                s2 = exp.Substring(extendedindex + 1, length - extendedindex - 2)

                ' A name that matches no case falls through to Double.Parse, which then fails with
                ' the FormatException below.
                Select Case s1.ToLower

                    Case ir(66279)
                        Return Math.Sin(EvaluateExpression(s2))

                    Case ir(66307)
                        Return Math.Cos(EvaluateExpression(s2))

                    Case ir(66335)
                        Return Math.Tan(EvaluateExpression(s2))

                    Case ir(66331)
                        Return Math.Sqrt(EvaluateExpression(s2))

                    Case ir(66326)
                        Return Factorial(EvaluateExpression(s2))


                End Select
            End If

        End If

        '// Damn ! Must be a number... Hopefully

        Try

            ' Parsing uses the current culture, so the accepted decimal separator depends on the
            ' machine's settings.
            Return Double.Parse(exp)

        Catch ex As Exception
            Throw New FormatException(ir(66348) & expression & ir(66361))
        End Try

    End Function


    Private Shared Function Factorial(ByVal value As Double) As Double

        ' Rejects non-integers. A value outside the Long range makes CLng raise OverflowException
        ' first.
        If CLng(value) <> value Then
            Throw New ArgumentException(ir(65641) & Format(value) & ir(65871))
        End If

        Dim x As Double = 1.0

        ' Values of 1 or less, including 0 and negatives, return 1. For 4 the product is 4·3·2 =
        ' 24. Large inputs grow to Double infinity.
        While value > 1
            x = x * value
            value = value - 1
        End While

        Return x

    End Function


    ''' <summary>
    ''' Returns 1 only when a launch was attempted and Err.Number is 0. Every other path ends
    ''' without a Return and yields the Integer default, 0.
    ''' </summary>
    Function BarraStato_ExcuteProgramm(ByVal A As String) As Integer

        On Error Resume Next

        Dim PathProgramma As String
        Dim kp As Prog

        PathProgramma = ""

        ' The name comparison ignores case, and Exit For stops at the first match in registry
        ' order.
        For i As Integer = 0 To Programmi.Count - 1

            kp = Programmi.Item(i)

            If kp.Nome.ToUpper = A.ToUpper() Then

                kp = Programmi.Item(i)

                PathProgramma = kp.path

                Exit For

            End If

        Next

        ' With no match the path stays "", File.Exists returns False, and nothing is started.
        If IO.File.Exists(PathProgramma) Then
            System.Diagnostics.Process.Start(New ProcessStartInfo(PathProgramma) With {.UseShellExecute = True})
            ' Under Resume Next a failed Process.Start sets Err instead of throwing, so this check
            ' separates a failed launch from a successful one.
            If Err.Number = 0 Then Return 1

        End If


    End Function


End Class
