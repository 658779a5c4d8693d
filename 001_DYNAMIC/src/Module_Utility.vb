' Gathers helpers used across the app: opening web and registration resources, tray balloon
' notifications and balloon tooltips, number, string and color formatting, tree-view searches and
' ribbon setup. Module state is a shared Random for RandomColor and a tray icon that NotifyTryArea
' creates once and reuses on every later call. Notification and tooltip text longer than 50
' characters is split onto two lines at the first space from index 50 on. Ribbon helpers walk tabs
' and groups and visit only each group's direct items, plus the application-menu panes when
' attaching handlers.
Imports Dormeto.Translation

Partial Module Module_Utility
    ''' <summary>
    ''' Selects the action taken by the enum overload of ShellExecuteEntryGPA_WP.
    ''' </summary>
    Public Enum UTILITY

        REGISTRAZIONE
        INFORMAZIONI
        CONTATTACI
        GEOAPP
        FAQ
        ABOUT
        TICKET
        RSS

    End Enum
    ''' <summary>
    ''' Created on the first NotifyTryArea call and left visible, so all balloons share one tray
    ''' icon; it is public, so other code can reach the same instance.
    ''' </summary>
    Public _nIcon As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' One shared generator, so successive RandomColor calls draw from the same sequence rather
    ''' than each building its own.
    ''' </summary>
    Private m_Rnd As New Random()

    Private Sub GetAllNodes(aTreeView As System.Windows.Forms.TreeView)

        For Each aNode As System.Windows.Forms.TreeNode In aTreeView.Nodes

            For Each childNode As System.Windows.Forms.TreeNode In aNode.Nodes
            Next

        Next

    End Sub

    ''' <summary>
    ''' Searches depth-first in pre-order: a node is tested before its children, and its whole
    ''' subtree before its next sibling, so the first Text match in that order wins; Nothing when no
    ''' node matches or the collection is empty.
    ''' </summary>
    Private Function FindNodeByValue(ByVal value As String, ByVal nodes As System.Windows.Forms.TreeNodeCollection) As System.Windows.Forms.TreeNode

        For Each node As System.Windows.Forms.TreeNode In nodes
            If node.Text = value Then
                Return node
            End If

            Dim found As System.Windows.Forms.TreeNode = FindNodeByValue(value, node.Nodes)
            If found IsNot Nothing Then
                Return found
            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Returns True only in builds where the DEBUG conditional constant is defined; otherwise only
    ''' the final Return remains.
    ''' </summary>
    Public Function IsDebug() As Boolean
#If DEBUG Then
        Return True
#End If
        Return False
    End Function


    ''' <summary>
    ''' Generates a random color with fully opaque alpha
    ''' </summary>
    ''' <returns></returns>
    Public Function RandomColor() As System.Drawing.Color
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))
    End Function


    Public Function AgeExe(Optional NomeFileEXE As String = "") As String

        AgeExe = ""
    End Function

    ''' <summary>
    ''' Wraps a in the pair chosen by tipo, e.g. Bracket("x", "[") gives "[x]"; an empty or Nothing
    ''' a, or a tipo other than "(", "[" or "{", gives "".
    ''' </summary>
    Public Function Bracket(a As String, Optional tipo As String = "(") As String
        Dim B As String = ""
        If Len(a) > 0 Then
            Select Case tipo
                Case "("
                    B = "(" & a & ")"
                Case "["
                    B = "[" & a & "]"
                Case "{"
                    B = "{" & a & "}"
            End Select
        Else
            B = ""
        End If
        Bracket = B

    End Function

    ''' <summary>
    ''' REGISTRAZIONE opens the activation window in the current translation language and
    ''' INFORMAZIONI the about box; TICKET, CONTATTACI, GEOAPP and FAQ open the same site through
    ''' the shell, RSS opens a news page, and ABOUT does nothing.
    ''' </summary>
    Public Sub ShellExecuteEntryGPA_WP(ByRef b As UTILITY)
        Dim sTITOLO As String
        sTITOLO = "http://www.dormeto.eu"
        Select Case b
            Case UTILITY.REGISTRAZIONE
                ClassRegistrazione.MostraFinestraAttivazioneGPA_WP(ClassTranslate.Translate.CurrentLanguage)
                Exit Sub

            Case UTILITY.TICKET
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case UTILITY.INFORMAZIONI
                ClassRegistrazione.MostraAbout()
                Exit Sub

            Case UTILITY.CONTATTACI
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case UTILITY.GEOAPP
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case UTILITY.FAQ
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case UTILITY.RSS
                sTITOLO = "https://www.dormeto.eu/notizie/gte"
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
            Case UTILITY.ABOUT
        End Select
    End Sub

    ''' <summary>
    ''' b is upper-cased before matching, so "faq" and "FAQ" act the same and b must not be Nothing;
    ''' this overload also accepts GEOSITE, treats STS and EMM as no-ops and ignores any other text.
    ''' </summary>
    Public Sub ShellExecuteEntryGPA_WP(ByRef a As Object, ByRef b As String)
        ' Gestisce l'apertura delle risorse esterne dell'applicazione
        Dim sTITOLO As String
        sTITOLO = "http://www.dormeto.eu"
        Select Case b.ToUpper

            Case "REGISTRAZIONE"
                ClassRegistrazione.MostraFinestraAttivazioneGPA_WP(ClassTranslate.Translate.CurrentLanguage)
                Exit Sub

            Case "FAQ"
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case "TICKET"
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case "INFORMAZIONI"
                ClassRegistrazione.MostraAbout()
                Exit Sub

            Case "CONTATTACI"
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case "GEOSITE"
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case "GEOAPP"
                Process.Start(New ProcessStartInfo(sTITOLO) With {.UseShellExecute = True})
                Exit Sub

            Case "STS"
                Exit Sub

            Case "EMM"
                Exit Sub

        End Select
    End Sub


    ''' <summary>
    ''' Shell execution hands the string to its default handler, so web links and mail addresses
    ''' both open; a failure shows a message box with the exception text instead of propagating.
    ''' </summary>
    Public Sub OpenUrl(ByVal url As String)
        ' Apre un url o mail preferenziale

        Try
            Process.Start(New ProcessStartInfo() With {.FileName = url, .UseShellExecute = True})
        Catch ex As Exception
            MessageBox.Show("Impossibile aprire il link: " & url & vbLf & "dettaglio: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows Str as a balloon on the shared tray icon for timeout milliseconds and returns that
    ''' icon; Str must not be Nothing, since its Length is read.
    ''' </summary>
    Public Function NotifyTryArea(ByVal Str As String, Optional ByVal timeout As Integer = 2000) As System.Windows.Forms.NotifyIcon

        If _nIcon Is Nothing Then
            ' Create an instance of the NotifyIcon class.
            _nIcon = New System.Windows.Forms.NotifyIcon
            ' Set the various properties as required.
            _nIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
            _nIcon.Icon = SystemIcons.Application
            _nIcon.BalloonTipTitle = Application.ProductName
            _nIcon.Visible = True
        End If

        ' Empty text only makes sure the icon exists and returns it without showing a balloon.
        If Str.Length = 0 Then
            NotifyTryArea = _nIcon
            Exit Function
        End If

        If Str.Length > 50 Then

            Try
                Dim cicli As Integer
                ' Splits at the first space at or after index 50, keeping that space at the start
                ' of the second line: for a 70-character text whose first such space is at index
                ' 56, line one is characters 0 to 55. With no space from 50 on, IndexOf gives -1
                ' and the text stays whole.
                cicli = Str.IndexOf(" ", 50)
                If cicli > 0 Then
                    If cicli < Str.Length Then
                        Dim s1 As String = Str.Substring(cicli, Str.Length - cicli)

                        Str = Str.Substring(0, cicli)
                        Str = Str & System.Environment.NewLine & s1
                    End If
                End If
            Catch ex As Exception
            End Try


        End If

        _nIcon.BalloonTipText = Str
        _nIcon.ShowBalloonTip(timeout)
        NotifyTryArea = _nIcon
    End Function
    ''' <summary>
    ''' Non-numeric input gives 0; otherwise commas become dots because Val reads only a dot as the
    ''' decimal separator, so "3,5" gives 3.5.
    ''' </summary>
    Public Function ValRD(ByVal Number As String) As Double
        ' On Error Resume Next

        If Not IsNumeric(Number) Then
            Return 0
        End If
        ValRD = Val(Replace(Number, ",", "."))
    End Function

    Public Sub ToolTip(ByVal c As Windows.Forms.Control, ByVal str As String)
        ' A new ToolTip component is built on every call; the Disposed handler added below
        ' releases it together with the control.
        Dim toolTip1 As New System.Windows.Forms.ToolTip

        ' Set up the delays for the ToolTip.
        toolTip1.AutoPopDelay = 5000
        toolTip1.InitialDelay = 1000
        toolTip1.ReshowDelay = 500
        toolTip1.IsBalloon = True
        toolTip1.ToolTipIcon = ToolTipIcon.Info

        toolTip1.UseFading = True
        toolTip1.ShowAlways = True
        ' Same 50-character wrap as in NotifyTryArea, so a long text shows on two lines.
        If str.Length > 50 Then
            Dim cicli As Integer
            cicli = str.IndexOf(" ", 50)
            If cicli > 0 Then
                Dim s1 As String = str.Substring(cicli, str.Length - cicli)

                str = str.Substring(0, cicli)
                str = str & System.Environment.NewLine & s1
            End If

        End If

        toolTip1.SetToolTip(c, str)
        ' Ties the tooltip's lifetime to the control, so it is disposed when the control is.
        AddHandler c.Disposed, Sub(sender As Object, e As EventArgs) toolTip1.Dispose()

    End Sub


    ''' <summary>
    ''' Converte un Integer colore in un Color
    ''' </summary>
    ''' <param name="colore">Integer da convertire</param>
    ''' <returns>Oggetto Color</returns>
    ''' <remarks></remarks>
    Public Function ColorIntegerToColor(ByVal colore As Integer) As Color

        ' The high byte of colore is the alpha, so &HFF0000 without alpha bits gives a fully
        ' transparent red, while &HFFFF0000 gives opaque red.
        Return Color.FromArgb(colore)

    End Function

    ''' <summary>
    ''' Wrapper funzione format Access
    ''' </summary>
    ''' <param name="f1"></param>
    ''' <param name="f2"></param>
    ''' <param name="f3"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VB6_Format(ByVal f1 As Object, Optional ByVal f2 As String = "", Optional ByVal f3 As String = "") As String
        VB6_Format = Format(f1, f2)
    End Function


    ''' <summary>
    ''' Text over 30 characters keeps its first and last 15 around "...", so a 40-character name
    ''' becomes 33 characters; 30 or fewer pass through unchanged.
    ''' </summary>
    Public Function ZipName(ByRef v As String) As String

        If Len(v) > 30 Then

            ZipName = Left$(v, 15) & "..." & Right(v, 15)
        Else
            ZipName = v
        End If

    End Function

    ''' <summary>
    ''' A zero v shows "-" instead of a formatted zero; any other value is formatted with Formato
    ''' through VB6_Format.
    ''' </summary>
    Public Function FormatValue0(ByRef v As Single, ByRef Formato As String) As String

        If v = 0 Then
            FormatValue0 = "-"
        Else
            FormatValue0 = VB6_Format(v, Formato)
        End If

    End Function

    ''' <summary>
    ''' Estrae il nome del file da una path 
    ''' </summary>
    ''' <param name="Fn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExtractFileFromString(ByRef Fn As String) As String

        ' Ind trails l by one step, so when InStr finally returns 0 it holds the last backslash
        ' position: for "C:\a\b.txt" l goes 3, 5, 0, Ind ends at 5 and Mid from 6 yields "b.txt".
        Dim l As Integer = 0
        Dim Ind As Integer = 0

        Do
            Ind = l
            l = InStr(l + 1, Fn, "\")
        Loop While l > 0


        ' Only backslashes count as separators; with none, Ind stays 0 and Fn is returned whole.
        If Ind > 0 Then
            ExtractFileFromString = Mid(Fn, Ind + 1, Len(Fn))
        Else
            ExtractFileFromString = Fn
        End If
    End Function

    ''' <summary>
    ''' Corregge bitmap 32x32 senza trasparenza ed assegnate ad icone e nrcontainergroup di C1Ribbon (se non è impostata la proprietà "User32x32IconsOn=true")
    ''' </summary>
    ''' <param name="ribbon"></param>
    ''' <remarks></remarks>
    Public Sub CorreggiIcone16x16(ByRef ribbon As C1.Win.Ribbon.C1Ribbon)
        ' Applies the overload below to the items of every group in every tab; nested item
        ' collections are not visited.
        For Each tab As C1.Win.Ribbon.RibbonTab In ribbon.Tabs
            For Each grp As C1.Win.Ribbon.RibbonGroup In tab.Groups
                CorreggiIcone16x16(grp.Items)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Matches on the exact runtime type, so subclasses of the two button types are left alone, and
    ''' each gets its large image as its small one.
    ''' </summary>
    Private Sub CorreggiIcone16x16(ByRef Items As C1.Win.Ribbon.RibbonItemCollection)
        For Each item As C1.Win.Ribbon.RibbonItem In Items

            If item.GetType Is GetType(C1.Win.Ribbon.RibbonButton) Then
                With DirectCast(item, C1.Win.Ribbon.RibbonButton)
                    .SmallImage = .LargeImage
                End With

            ElseIf item.GetType Is GetType(C1.Win.Ribbon.RibbonToggleButton) Then
                With DirectCast(item, C1.Win.Ribbon.RibbonToggleButton)
                    .SmallImage = .LargeImage
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Associa l'evento ExecuteRibbon dello Ribbon a tutti gli elementi
    ''' del Ribbon stEsso.
    ''' </summary>
    ''' <param name="ribbon"></param>
    ''' <param name="ExecuteRibbon"></param>
    ''' <remarks></remarks>
    Public Sub AddRibbonHandler(ByRef ribbon As C1.Win.Ribbon.C1Ribbon, ByVal ExecuteRibbon As EventHandler)
        ' Each group's items and the left, right and bottom application-menu panes are passed to
        ' AddItemHandler with the same handler.
        For Each tab As C1.Win.Ribbon.RibbonTab In ribbon.Tabs
            For Each grp As C1.Win.Ribbon.RibbonGroup In tab.Groups
                AddItemHandler(grp.Items, ExecuteRibbon)
            Next
        Next

        '' applicationMenuPanel in alto
        AddItemHandler(ribbon.ApplicationMenu.LeftPaneItems, ExecuteRibbon)
        AddItemHandler(ribbon.ApplicationMenu.RightPaneItems, ExecuteRibbon)
        '' applicationMenuPanel in basso
        AddItemHandler(ribbon.ApplicationMenu.BottomPaneItems, ExecuteRibbon)
    End Sub

    ''' <summary>
    ''' Ricerca del controllo ribbon in base al suo contenuto del Tag
    ''' </summary>
    ''' <param name="ribbon"></param>
    ''' <param name="tagS"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Findcontrol(ByVal ribbon As C1.Win.Ribbon.C1Ribbon, ByVal tagS() As Integer) As C1.Win.Ribbon.RibbonItem()
        ' Results start at index 1, since matches(0) is created by the ReDim and never filled, so
        ' a search with no hits returns one element holding Nothing. Object.Equals against a boxed
        ' Integer matches only an Integer Tag of equal value, not a string like "5". An item
        ' matching several tags appears once per tag.
        Dim matches() As C1.Win.Ribbon.RibbonItem = Nothing
        Dim cont As Integer = 0

        ReDim matches(0)

        For Each Tagx As Integer In tagS
            For Each tab As C1.Win.Ribbon.RibbonTab In ribbon.Tabs
                For Each grp As C1.Win.Ribbon.RibbonGroup In tab.Groups
                    For Each item As C1.Win.Ribbon.RibbonItem In grp.Items

                        If Equals(item.Tag, Tagx) Then
                            ' Grows the array by one per match; ReDim Preserve keeps the earlier
                            ' entries.
                            cont = matches.GetUpperBound(0) + 1
                            ReDim Preserve matches(cont)
                            matches(cont) = item
                        End If

                    Next
                Next
            Next
        Next

        Return matches
    End Function

    ''' <summary>
    ''' Torna arrylist figli secondo alberatura treview
    ''' </summary>
    ''' <param name="parentNode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetChildren(ByVal parentNode As TreeNode) As List(Of String)
        ' Returns descendant texts in pre-order without parentNode itself: P with children A
        ' (which has child A1) and B gives A, A1, B.
        Dim listApp As List(Of String) = New List(Of String)
        GetAllChildren(parentNode, listApp)
        Return listApp
    End Function

    ''' <summary>
    ''' Torna arrylist figli secondo alberatura treview
    ''' </summary>
    ''' <param name="parentNode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Sub GetAllChildren(ByVal parentNode As TreeNode, ByVal nodes As List(Of String))
        ' Appends to the given list, so entries already in nodes stay in front of the new ones.
        For Each node As TreeNode In parentNode.Nodes
            nodes.Add(node.Text)
            GetAllChildren(node, nodes)
        Next
    End Sub
End Module
