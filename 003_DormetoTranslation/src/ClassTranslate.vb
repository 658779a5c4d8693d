' Loads a per-language table of texts from ".lng" files in a folder and uses it to translate
' forms, menus and single strings by numeric ID, through one shared instance. Init stores the
' folder, separator and product ID, then TrovaLng lists the language files, SelezionaLingua picks
' the active one, and TranslateLng fills Res from that file. GetText reads Res, and the
' CurrentLanguage setter rebuilds Res and raises changed. Init must run first, since Lngs, Attivo
' and Res are unset until then. Separate shared methods switch ribbon quick-access icons to
' automatic monochrome coloring.
Imports System.IO
Imports C1.Framework
Imports C1.Win.Command
Imports C1.Win.Ribbon

''' <summary>
''' Class containing the logic to translate the interface and read the various xml files
''' </summary>
''' 
Partial Public Class ClassTranslate
    Implements ITranslate

#Region "Private class"
    ''' <summary>
    ''' Pairs the language name cut out of a file name with that file's full path.
    ''' </summary>
    Private Class LanguageEntry
        Public ReadOnly Name As String
        Public ReadOnly FullPath As String

        Public Sub New(ByVal languageName As String, ByVal filePath As String)
            Name = languageName
            FullPath = filePath
        End Sub
    End Class

#End Region

#Region " Private variables "
    Private languageFolder As String = Nothing
    Private ContieneLng As Boolean = False
    ''' <summary>
    ''' Languages found by TrovaLng, in the order the folder listing returns them; CurrentLanguage
    ''' and getLanguages search or copy it.
    ''' </summary>
    Private Lngs As List(Of LanguageEntry)
    Private Attivo As LanguageEntry
    ''' <summary>
    ''' Maps the ID text (first field of each line) to its translated text; rebuilt by every call to
    ''' TranslateLng.
    ''' </summary>
    Private Res As Collection
    Private fSep As String = ""
    ''' <summary>
    ''' Used, as text, as the application name for the saved "Translator/CurrentLng" setting.
    ''' </summary>
    Private product As Integer
    Private FlagDebug As Boolean
    Private checkTra As Boolean
    Private checkIDs As Boolean
    Private _multiLines As Boolean

    ''' <summary>
    ''' Records which ribbons already got a Shown handler; it holds them weakly so a disposed ribbon
    ''' can still be collected, and the value object is only a marker.
    ''' </summary>
    Private Shared ReadOnly qatIconColoringAppliedRibbons As New Runtime.CompilerServices.ConditionalWeakTable(Of C1Ribbon, Object)()
#End Region

#Region "Instance"
    Private Shared _instance As ClassTranslate

    ''' <summary>
    ''' Private so the only instance comes from Translate.
    ''' </summary>
    Private Sub New()
        FlagDebug = False
        checkTra = False
        checkIDs = False
        _multiLines = False
    End Sub

    ''' <summary>
    ''' Creates the instance on the first call and returns the same one afterwards.
    ''' </summary>
    Public Shared Function Translate() As ClassTranslate
        If _instance Is Nothing Then _instance = New ClassTranslate()
        Return _instance
    End Function
#End Region


#Region " Private methods "

    ''' <summary>
    ''' Order matters: the settings must be stored before TrovaLng selects a language, and
    ''' TranslateLng needs Attivo set by that selection.
    ''' </summary>
    Public Sub Init(ByVal productID As Integer, ByVal BasePath As String, Optional ByVal sep As String = ";",
                    Optional ByVal replaceNewLine As Boolean = False) Implements ITranslate.Init
        fSep = sep
        languageFolder = BasePath
        ContieneLng = True
        product = productID
        _multiLines = replaceNewLine
        TrovaLng()

        TranslateLng()
    End Sub


    Private Sub TrovaLng()
        Dim dirInfo As New DirectoryInfo(languageFolder)

        Attivo = Nothing         ' azzeriamo il file di default

        Lngs = New List(Of LanguageEntry)
        Dim filesInfo As FileInfo() = dirInfo.GetFiles()
        For lngSearchIndex As Integer = 0 To (filesInfo.Length) - 1

            Dim file As FileInfo = filesInfo(lngSearchIndex)

            ' The extension is lowercased, so ".LNG" files are also picked up.
            If file.Extension.ToLower() = ".lng" Then
                Dim sLang As String = file.Name

                Try
                    ' Add language info
                    If sLang.Contains("_") Then
                        ' For "app_en-GB.lng" the split gives "app" and "en-GB.lng", and the
                        ' extension removal below leaves "en-GB"; a name without "_" such as
                        ' "de-DE.lng" just becomes "de-DE".
                        sLang = sLang.Split(New String() {"_"}, StringSplitOptions.None)(1)
                    End If
                Catch ex As Exception
                End Try

                sLang = sLang.Replace(file.Extension, "")

                Lngs.Add(New LanguageEntry(sLang, file.FullName))
            End If
        Next

        ' Runs only after the whole folder is listed, so every language can be matched.
        SelezionaLingua()
    End Sub

    Public Sub ClearRegistryInfo(ByVal productID As Integer) Implements ITranslate.ClearRegistryInfo
        SaveSetting(CStr(product), "Translator", "CurrentLng", "")
    End Sub

    Private Sub SelezionaLingua()


        ' An empty result means no language was ever saved for this product.
        Dim languageName As String = GetSetting(CStr(product), "Translator", "CurrentLng", "")
        If languageName.Length = 0 Then
            ' With several languages a modal dialog is shown, and the name is read back from
            ' CurrentLanguage after it closes, picking up whatever the dialog set there.
            If Lngs.Count > 1 Then

                Dim fLng As New FormLng()

                fLng.StartPosition = FormStartPosition.CenterScreen
                fLng.TopMost = True
                fLng.ShowDialog()
                languageName = CurrentLanguage
            Else
                ' With one file or none the fixed name is tried; if no file matches it, the first
                ' entry is used below.
                languageName = "it-IT"
            End If
        End If

        ' open the last used language, if it exists
        For Each l As LanguageEntry In Lngs
            If String.Equals(l.Name, languageName, StringComparison.OrdinalIgnoreCase) Then
                Attivo = l
                Exit For
            End If
        Next

        ' The fallback is saved so the next start finds a name and skips the dialog.
        If Attivo Is Nothing Then
            Attivo = Lngs.First
            SaveSetting(CStr(product), "Translator", "CurrentLng", Attivo.Name)
        End If
    End Sub


    ''' <summary>
    ''' Create translate collection on class load
    ''' </summary>
    Private Sub TranslateLng()
        Dim c As String = ""
        Dim rowF As String() = Nothing   ' declared local only
        Dim cont As String = ""
        ' A missing file leaves Res as it was, which is Nothing on the first Init.
        If File.Exists(Attivo.FullPath) = False Then Exit Sub      ' file delleted?
        Res = New Collection

        ' Lines are decoded with the system's default code page.
        Dim reader As New StreamReader(Attivo.FullPath, System.Text.Encoding.[Default])
        Do Until reader.EndOfStream
            c = reader.ReadLine()
            Try
                ' With ";" as separator, "12;Salva" gives {"12","Salva"} and stores Res("12") =
                ' "Salva"; a one-field line stores its text under itself, and lines with an empty
                ' first field are skipped.
                rowF = c.Split(New String() {fSep}, StringSplitOptions.None)

                If rowF(0).Length > 0 Then
                    Select Case rowF.Length
                        Case 1
                            cont = rowF(0)

                            ' A literal backslash-n in the file becomes a real line break only
                            ' when replaceNewLine was passed to Init.
                            If _multiLines Then cont = cont.Replace("\n", ControlChars.NewLine)
                            ' Collection.Add throws on a repeated key; the catch below ignores it,
                            ' so the first line for an ID wins.
                            Me.Res.Add(cont, rowF(0))

                        Case 2
                            cont = rowF(1)

                            If _multiLines Then cont = cont.Replace("\n", ControlChars.NewLine)
                            Res.Add(cont, rowF(0))

                        Case Else
                            cont = rowF(3)

                            If _multiLines Then cont = cont.Replace("\n", ControlChars.NewLine)

                            Res.Add(cont, rowF(0))

                    End Select
                End If

            Catch e As Exception

                ' In debug mode any line error surfaces with the offending line appended to the
                ' message.
                If FlagDebug Then Throw New Exception(e.Message & ControlChars.NewLine & c)
            End Try
        Loop

    End Sub

    Public Function GetText(ByVal ID As Integer, Optional ByVal [Default] As String = "") As String Implements ITranslate.Lr
        Try
            If checkTra Then
                ' Marks fallback texts with " ¶" so untranslated strings stand out on screen.
                [Default] &= " ¶"
            End If

            ' first found in languages file, second it its not there
            Dim result As String = ""
            ' Example: ID 12 with Res("12") = "Salva" gives "Salva"; with CheckID it becomes
            ' "Salva" & Tab & "[12", with CheckTranslate "Salva12"; if 12 is absent and the
            ' default is "Save", CheckTranslate gives "Save ¶12".
            If Me.Res.Contains(ID.ToString) Then
                result = CStr(Me.Res(ID.ToString))
            ElseIf [Default].Length > 0 Then
                result = [Default]
            End If
            If checkIDs And ID > 0 Then result &= vbTab & "[" & ID.ToString()
            If checkTra And ID > 0 Then result &= ID.ToString()
            Return result

        Catch ex As Exception
            ' Covers calls made while Res is still Nothing; the default returned already carries
            ' any " ¶" added above.
            Return [Default]    ' return what it is
        End Try
    End Function

    ''' <summary>
    ''' Translate form to selectedlanguage
    ''' </summary>
    ''' <param name="frm">Form to translate</param>
    Public Sub translateForm(ByVal frm As Form) Implements ITranslate.translateForm
        ' translate controls
        translateControls(frm.Controls)

        ' translate title
        frm.Text = Me.GetText(CInt(Val(frm.Tag)), "")
    End Sub

    ''' <summary>
    ''' Applies the coloring immediately and, once per ribbon, again when its form is shown.
    ''' </summary>
    Public Shared Sub ColoraIconeBarraAccessoRapido(rib As C1Ribbon)
        If rib Is Nothing Then Exit Sub

        AbilitaIconeMonocolore(rib)

        Try
            Dim frm As Form = rib.FindForm()

            Dim existing As Object = Nothing
            ' The table check keeps repeated calls from stacking several Shown handlers on the
            ' same form.
            If frm IsNot Nothing AndAlso Not ClassTranslate.qatIconColoringAppliedRibbons.TryGetValue(rib, existing) Then
                ClassTranslate.qatIconColoringAppliedRibbons.Add(rib, New Object())
                AddHandler frm.Shown, Sub() AbilitaIconeMonocolore(rib)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Medoto non pubblico per abilitare la colorazione delle icone della barra accessi rapidi
    ''' </summary>
    ''' <param name="rib">Ribbon</param>
    Private Shared Sub AbilitaIconeMonocolore(ByVal rib As C1Ribbon)

        Try
            Dim Qat As C1.Win.Ribbon.RibbonQat
            ' QatHolder is preferred, with Qat as the fallback.
            Qat = rib.QatHolder
            If Qat Is Nothing Then Qat = rib.Qat
            If Qat Is Nothing Then Exit Sub

            For Each item As C1.Win.Ribbon.RibbonItem In Qat.ItemLinks
                AppicaColor(item)
            Next
            rib.Invalidate()
        Catch
        End Try
    End Sub

    Private Shared Sub AppicaColor(ByVal item As C1.Win.Ribbon.RibbonItem)
        ' Properties are looked up by reflection because item types differ in whether they expose
        ' Images and Icon; Images is then used late-bound.
        Dim propInfo As Reflection.PropertyInfo = item.GetType().GetProperty("Images")
        If propInfo Is Nothing Then Exit Sub

        Dim Images As Object = propInfo.GetValue(item)
        If Images Is Nothing Then Exit Sub


        Dim iconInfo As Reflection.PropertyInfo = item.GetType().GetProperty("Icon")
        Dim myIcon As Image = If(iconInfo IsNot Nothing, TryCast(iconInfo.GetValue(item), Image), Nothing)

        ' move the icon into the empty image list
        If myIcon IsNot Nothing Then
            ' An item whose image list is empty and whose Icon is writable gets that icon wrapped
            ' as a C1BitmapIcon in the list, and Icon is cleared.
            If Images.count = 0 Then
                If iconInfo.CanWrite Then
                    CallByName(Images, "", CallType.Method, New C1BitmapIcon(Nothing, myIcon.Size, Color.Transparent, myIcon))
                    iconInfo.SetValue(item, Nothing)
                End If
            End If
        End If


        ' Only C1BitmapIcon entries are switched to automatic monochrome; other image types are
        ' left unchanged.
        For index As Integer = 0 To Images.count - 1
            ' get icon by indext
            Dim myPic As C1BitmapIcon = TryCast(Images(index), C1BitmapIcon)

            ' let the icon be colorized
            If myPic IsNot Nothing Then myPic.ShowAsMonochrome = C1.Framework.ShowAsMonochrome.Auto
        Next

    End Sub

    ''' <summary>
    ''' Method to translate ToolStripMenuItem component and returns translated string
    ''' </summary>
    ''' <param name="mx">ToolStripMenuItem to translate</param>
    ''' <returns>String translated</returns>
    Public Function GetMenuItemText(ByVal mx As ToolStripMenuItem) As String Implements ITranslate.LrMi


        ' The text wins over the tag: Text "15" gives GetText(15); otherwise a numeric Tag is
        ' used; otherwise the text is returned unchanged. Val reads leading digits, so "12abc"
        ' counts as 12.
        If Val(mx.Text) > 0 Then

            Return Me.GetText(CInt(Val(mx.Text)))

        ElseIf Val(mx.Tag) > 0 Then

            Return Me.GetText(CInt(Val(mx.Tag)))

        Else
            Return mx.Text
        End If
    End Function


    ''' <summary>
    ''' Translate contextmenu based on C1 context menu control
    ''' </summary>
    ''' <param name="cMenu">ContextMenu to translate</param>
    Public Sub translateContextMenu(ByVal cMenu As C1ContextMenu) Implements ITranslate.translateContextMenu
        If cMenu Is Nothing Then Exit Sub

        ' itero gli elementi
        For index As Integer = 0 To (cMenu.CommandLinks.Count) - 1
            Me.TranslateMenuItem(cMenu.CommandLinks(index))
        Next
    End Sub

    ''' <summary>
    ''' Translate ContextMenu based on ToolStripMenu control
    ''' </summary>
    ''' <param name="cMenu">ContextMenu to translate</param>
    Public Sub translateContextMenu(ByVal cMenu As ContextMenuStrip) Implements ITranslate.translateContextMenu
        ' itero gli elementi
        For index As Integer = 0 To (cMenu.Items.Count) - 1
            Me.TranslateMenuItem(cMenu.Items(index))
        Next
    End Sub

    ''' <summary>
    ''' Show form to select the language
    ''' </summary>
    Public Sub showFormSelectLanguage() Implements ITranslate.showFormSelectLanguage
        ' Shown modally, but not top-most as the startup dialog is.
        Dim dialog As New FormLng

        dialog.StartPosition = FormStartPosition.CenterScreen
        dialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Return all languages
    ''' </summary>
    ''' <returns>String array</returns>
    Public ReadOnly Property getLanguages() As String() Implements ITranslate.getLanguages
        Get

            ' The array grows by one slot per language and stays Nothing when Lngs is empty.
            Dim arr As String() = Nothing
            Dim indx As Integer = -1
            For Each l As LanguageEntry In Lngs

                indx += 1
                ReDim Preserve arr(indx)
                arr(indx) = l.Name
            Next

            Return arr
        End Get
    End Property

    ''' <summary>
    ''' Return or set current language
    ''' </summary>
    ''' <returns>String language</returns>
    Public Property CurrentLanguage() As String Implements ITranslate.CurrentLanguage
        Get
            Return If(Attivo Is Nothing, "", Attivo.Name)
        End Get
        Set(ByVal value As String)

            ' An unknown name falls back to the first language; the choice is saved, the table
            ' rebuilt, and only then is changed raised, so handlers read the new texts.
            Attivo = Nothing
            For Each l As LanguageEntry In Lngs
                If String.Equals(l.Name, value, StringComparison.OrdinalIgnoreCase) Then
                    Attivo = l
                    Exit For
                End If
            Next


            If Attivo Is Nothing Then
                Attivo = Lngs.First
            End If

            SaveSetting(CStr(product), "Translator", "CurrentLng", Attivo.Name)

            ' Refresh translate
            TranslateLng()

            RaiseEvent changed(Me, New TranslateEventArgs(Attivo.Name))
        End Set
    End Property


    ''' <summary>
    ''' Return or set debug mode
    ''' </summary>
    Public Property DebugMode() As Boolean Implements ITranslate.DebugMode
        Get
            Return FlagDebug
        End Get
        Set(ByVal value As Boolean)
            FlagDebug = value
        End Set
    End Property

    ''' <summary>
    ''' Return or set CheckTranslate value
    ''' </summary>
    Public Property CheckTranslate() As Boolean Implements ITranslate.CheckTranslate
        Get
            Return checkTra
        End Get
        Set(ByVal value As Boolean)
            checkTra = value
            Return
        End Set
    End Property

    ''' <summary>
    ''' Return or set CheckID value
    ''' </summary>
    Public Property CheckID() As Boolean Implements ITranslate.CheckID
        Get
            Return checkIDs
        End Get
        Set(ByVal value As Boolean)
            checkIDs = value
            Return
        End Set
    End Property

    ''' <summary>
    ''' Raised by the CurrentLanguage setter with the name of the newly active language.
    ''' </summary>
    Public Event changed As ITranslate.changedEventHandler Implements ITranslate.changed


#End Region


End Class
