' Runs a rich-text editor form built on a TX Text Control: ribbon and context-menu commands, page
' margins and paragraph spacing, zoom, opening, saving, printing, and jumping to text fields by
' ID. On load the form translates its controls and fills the font combos. It then walks every
' ribbon tab, group and application-menu pane and attaches ExecuteRibbon to each clickable item;
' ExecuteRibbon picks the action from the sender's Name. Margin and spacing values are kept in
' form-level variables and pushed to the editor by setMargins and SetSpaziatura. The Changed
' handler sets _File.Modificato, Apri and Save clear it, and Apri checks it to offer saving before
' loading.
Imports C1.Win


Partial Class FormOutput
    Inherits C1.Win.Ribbon.C1RibbonForm

    ''' <summary>
    ''' Single dispatcher for every command. It is reached through the Handles list here and through
    ''' handlers attached at load. Any exception raised by an action is discarded by the empty
    ''' Catch, so a failed command leaves the document unchanged without telling the user.
    ''' </summary>
    Private Sub ExecuteRibbon(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1CommandControl1.Click, C1CommandControl2.Click, C1CommandBold.Click, C1CommandItalic.Click, C1CommandLeft.Click, C1CommandCenter.Click, C1CommandRight.Click, C1Command8.Click
        ' Events can still arrive while the form is being torn down; ignoring them avoids touching
        ' disposed controls.
        If (Not sender Is Nothing) AndAlso _
           (Not Me.IsDisposed) AndAlso _
           (Not Me.Disposing) Then
            Dim name As String = ""
            ' Menu commands and ribbon items expose Name through different types, so both casts
            ' are tried. A sender of any other type yields an empty name and nothing runs.
            Dim c1c As Command.C1Command = TryCast(sender, Command.C1Command)
            If (c1c IsNot Nothing) Then
                name = c1c.Name
            Else
                Dim item As Ribbon.RibbonItem = TryCast(sender, Ribbon.RibbonItem)
                If (item IsNot Nothing) Then
                    name = item.Name
                End If
            End If
            If Not String.IsNullOrEmpty(name) Then
                Try
                    ' Matching is by control name, so a ribbon button and its menu twin can share
                    ' one Case and run the same action.
                    Select Case name
                        Case RibbonNuovo.Name, RibbonButtonNuovo.Name
                            TextControl1.Text = ""

                        Case ButtonApri.Name
                            Apri()
                        Case RibbonSalva.Name, RibbonButtonSalva.Name
                            ' With ConNome False, Save writes straight to _fileAperto when one is
                            ' set. The second argument replaces the dialog's filter list.
                            Save(False, b.x(4380))
                        Case RibbonButtonSalvaConNome.Name
                            ' The Save As and export commands pass True, which always shows the
                            ' dialog, each with its own filter string.
                            Save(True, b.x(4380))
                        Case RibbonWord.Name
                            Save(True, b.x(4241))
                        Case RibbonRTF.Name
                            Save(True, b.x(4189))
                        Case RibbonPDF.Name
                            Save(True, b.x(4210))
                        Case RibbonAnteprima.Name
                            Anteprima()
                        Case RibbonStampa.Name, RibbonButtonStampa.Name
                            Print()
                        Case RibbonButtonElencoNumerato.Name
                            ' The numbered list is applied to the current selection and restarts
                            ' at 1.
                            Dim ls As New TXTextControl.ListFormat
                            ls.Type = TXTextControl.ListType.Numbered
                            ls.FirstNumber = 1
                            TextControl1.Selection.ListFormat = ls
                        Case RibbonButtonElencoPuntato.Name, MenuElenchiPuntati.Name
                            Dim ls As New TXTextControl.ListFormat
                            ls.Type = TXTextControl.ListType.Bulleted
                            TextControl1.Selection.ListFormat = ls
                        Case RibbonButtonsegnalibro.Name
                            ' Shows or hides the second panel of the split container on each
                            ' press.
                            SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
                        Case RibbonSelezionaTutto.Name
                            TextControl1.SelectAll()
                        Case RibbonInserisciTabella.Name

                            ' The dialog receives the editor so it can insert the table itself,
                            ' and runs modally.
                            Dim frm As New frmInsertTable
                            frm.Tx = TextControl1
                            frm.ShowDialog()

                        Case RibbonTableGrid.Name
                            TextControl1.Tables.GridLines = Not TextControl1.Tables.GridLines

                        Case RibbonInserisciRiga.Name
                            ' Adds one row after the current row of the table at the input
                            ' position.
                            TextControl1.Tables.GetItem().Rows.Add(TXTextControl.TableAddPosition.After, 1)

                        Case RibbonInserisciColonna.Name
                            TextControl1.Tables.GetItem().Columns.Add(TXTextControl.TableAddPosition.After)
                        Case RibbonSelezioneTabella.Name
                            TextControl1.Tables.GetItem().Select()

                        Case RibbonCancellaTabella.Name
                            TextControl1.Tables.Remove()

                        Case RibbonPriprietaTabella.Name
                            TextControl1.TableFormatDialog()

                        'GESTIONE MARGINI
                        Case RibbonMargini.Name
                            ' Resets all four margins to 2 and then applies them through
                            ' setMargins.
                            MargSup = 2
                            MargInf = 2
                            MargSin = 2
                            MargDes = 2
                            setMargins()
                        Case RibbonMarginDx.Name
                            ' The Replace swaps one substring for another before Val. Val reads
                            ' only the leading number, with a period as decimal point, and returns
                            ' 0 for text that starts otherwise. Numeric boxes raise this on
                            ' TextChanged, so the margin is reapplied as the user types.
                            MargDes = Val(RibbonMarginDx.Text.Replace(b.x(4106), b.x(4116)))
                            setMargins()
                        Case RibbonMarginSin.Name
                            MargSin = Val(RibbonMarginSin.Text.Replace(b.x(4106), b.x(4116)))
                            setMargins()
                        Case RibbonMarginSup.Name
                            MargSup = Val(RibbonMarginSup.Text.Replace(b.x(4106), b.x(4116)))
                            setMargins()
                        Case RibbonMarginInf.Name
                            MargInf = Val(RibbonMarginInf.Text.Replace(b.x(4106), b.x(4116)))
                            setMargins()

                        'GESTIONE SPAZIATURA
                        Case RibbonRientroDx.Name
                            ' Parsed the same way as the margins; all four spacing values are then
                            ' reapplied together by SetSpaziatura.
                            RientroDestra = Val(RibbonRientroDx.Text.Replace(b.x(4106), b.x(4116)))
                            SetSpaziatura()
                        Case RibbonRientroSin.Name
                            RientroSinistra = Val(RibbonRientroSin.Text.Replace(b.x(4106), b.x(4116)))
                            SetSpaziatura()
                        Case RibbonspaziaturaSup.Name
                            SpaziaturaPrima = Val(RibbonspaziaturaSup.Text.Replace(b.x(4106), b.x(4116)))
                            SetSpaziatura()
                        Case RibbonspaziaturaInf.Name
                            SpaziaturaDopo = Val(RibbonspaziaturaInf.Text.Replace(b.x(4106), b.x(4116)))
                            SetSpaziatura()

                        Case RibbonZoom100.Name
                            ' A cancelled InputBox returns an empty string, and CDbl then throws
                            ' into the outer Catch, so the zoom stays as it was. Only values
                            ' strictly between 10 and 400 are accepted, so 10 and 400 themselves
                            ' are rejected. The control and its tracker are updated together so
                            ' they stay in step.
                            Dim ris As String = InputBox(b.x(4118), b.x(4118), b.x(4122))
                            If CDbl(ris) > 10 And CDbl(ris) < 400 Then
                                Me.TextControl1.ZoomFactor = ris
                                Me.ZoomTracker.Value = ris
                            End If

                        ' Resets both the editor zoom and the tracker to 100 percent.
                        Case RibbonZoom.Name
                            Me.TextControl1.ZoomFactor = 100
                            Me.ZoomTracker.Value = 100
                        Case MenuButtonTaglia.Name
                            taglia()
                        Case MenuCopia.Name
                            Copia()
                        Case MenuIncolla.Name
                            incolla()
                    End Select

                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the four margin variables to the section at the input position. Each value is
    ''' multiplied by 0.3937 and then by 100; for example 2 becomes 78.74. The values are then
    ''' written back to the numeric boxes so they match what was applied, including after the
    ''' preset.
    ''' </summary>
    Private Sub setMargins()
        Dim Section As TXTextControl.Section = TextControl1.Sections.GetItem()
        Section.Format.PageMargins = New TXTextControl.PageMargins(MargSin * 0.3937 * 100, MargSup * 0.3937 * 100, MargDes * 0.3937 * 100, MargInf * 0.3937 * 100)

        RibbonMarginDx.Value = MargDes
        RibbonMarginSin.Value = MargSin
        RibbonMarginSup.Value = MargSup
        RibbonMarginInf.Value = MargInf
    End Sub
    ''' <summary>
    ''' Applies the spacing variables to the current paragraph format, each multiplied by 567 and
    ''' divided by 10. For example 5 gives 283.5, which the conversion to the integer property
    ''' rounds to even, giving 284.
    ''' </summary>
    Private Sub SetSpaziatura()
        TextControl1.ParagraphFormat.LeftIndent = RientroSinistra * 567 / 10
        TextControl1.ParagraphFormat.RightIndent = RientroDestra * 567 / 10
        TextControl1.ParagraphFormat.TopDistance = SpaziaturaPrima * 567 / 10
        TextControl1.ParagraphFormat.BottomDistance = SpaziaturaDopo * 567 / 10
    End Sub

    'Stampa
    Public Sub Anteprima()
        ' Opens the print preview with an empty document name.
        TextControl1.PrintPreview("")
    End Sub


    Private Sub FormOutput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Sets a shared flag on ClassPrintReport so code outside the form can tell the window has
        ' closed.
        ClassPrintReport.IsClosed = True
    End Sub


    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub Cludi_click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the window icon from an embedded resource and uses it for the tray icon too. If the
    ''' resource is missing, or any error occurs, the default icon is kept.
    ''' </summary>
    Private Sub FormOutput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = b.x(4134)
        Try
            Using rm = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(b.x(4143))
                If Not rm Is Nothing Then
                    Dim icon As New System.Drawing.Icon(rm)
                    Me.Icon = icon
                    NotifyIcon1.Icon = icon
                End If
            End Using
        Catch ex As Exception
        End Try


        ' The zoom trackers start at 100 to match the editor's default zoom.
        RibbonZoomTracker.Value = 100
        ZoomTracker.Value = 100


        ClassTraduzione.translateControls(Me.Controls)
        ClassTraduzione.translateContextMenu(ContextMenuStrip1)
        ClassTraduzione.translateContextMenu(ContextMenuStrip2)

        ' These ribbon items are translated one by one with their Tag as the lookup key. The
        ' application menu passes an empty fallback, while the others keep their current text as
        ' fallback.
        RibbonApplicationMenu1.Text = ClassTraduzione.lr(RibbonApplicationMenu1.Tag, "")
        RibbonWord.Text = ClassTraduzione.lr(RibbonWord.Tag, RibbonWord.Text)
        RibbonRTF.Text = ClassTraduzione.lr(RibbonRTF.Tag, RibbonRTF.Text)
        RibbonPDF.Text = ClassTraduzione.lr(RibbonPDF.Tag, RibbonPDF.Text)


        ComboFont.Text = b.x(8141)
        ' With these items, SelectedIndex 3 below selects 12, since index 0 is 8, 1 is 9, 2 is 10
        ' and 3 is 12.
        ComboFontSize.Items.Add(8)
        ComboFontSize.Items.Add(9)
        ComboFontSize.Items.Add(10)
        ComboFontSize.Items.Add(12)
        ComboFontSize.Items.Add(14)
        ComboFontSize.Items.Add(16)
        ComboFontSize.Items.Add(18)
        ComboFontSize.Items.Add(20)
        ComboFontSize.Items.Add(22)
        ComboFontSize.Items.Add(24)
        ComboFontSize.Items.Add(26)
        ComboFontSize.Items.Add(28)
        ComboFontSize.Items.Add(36)
        'impostazioni generale stampa 12

        ComboFontSize.SelectedIndex = 3
        UpdateToggleParagrafo()
        UpdateVisualizza()
        ' SetupIniziale assigns the same two ruler bars the other way round, so whichever of the
        ' two runs last decides which ruler is horizontal.
        TextControl1.RulerBar = RulerBar2
        TextControl1.VerticalRulerBar = RulerBar1

        Me.ComboBoxFont.Items.Clear()
        ' Copies the ribbon combo entries into the plain combo boxes, so those boxes show the same
        ' font and size lists.
        For Each RibbonButton As Ribbon.RibbonButton In ComboFont.Items
            ComboBoxFont.Items.Add(RibbonButton.Text)
        Next

        Me.ComboBoxFontH.Items.Clear()
        For Each RibbonButton As Ribbon.RibbonButton In ComboFontSize.Items
            ComboBoxFontH.Items.Add(RibbonButton.Text)
        Next

        Me.TreeView1.Dock = DockStyle.Fill

        ' Handlers are attached after translation and after the combos are filled, once all ribbon
        ' items exist.
        AddRibbonHandler(Ribbon)
        AddContextHandler(C1ContextMenu1)

        Ribbon.ApplicationMenu.DropDownWidth = 400
    End Sub
    ''' <summary>
    ''' Attaches ExecuteRibbon to the Click of the command behind each link in the context menu.
    ''' </summary>
    Private Sub AddContextHandler(ByRef c1Contexr As Command.C1ContextMenu)
        For Each con As Command.C1CommandLink In DirectCast(c1Contexr, Command.C1CommandMenu).CommandLinks
            AddHandler con.Command.Click, AddressOf Me.ExecuteRibbon
        Next
    End Sub
    ''' <summary>
    ''' Visits tab, then group, then items, then the three application-menu panes, handing each item
    ''' collection to AddItemHandler.
    ''' </summary>
    Private Sub AddRibbonHandler(ByRef ribbon As Ribbon.C1Ribbon)
        For Each Tab As Ribbon.RibbonTab In ribbon.Tabs
            For Each group As Ribbon.RibbonGroup In Tab.Groups
                AddItemHandler(group.Items)
            Next
        Next
        'application button buttons
        AddItemHandler(ribbon.ApplicationMenu.LeftPaneItems)
        AddItemHandler(ribbon.ApplicationMenu.RightPaneItems)
        AddItemHandler(ribbon.ApplicationMenu.BottomPaneItems)
    End Sub
    ''' <summary>
    ''' Matches the exact runtime type, so subclasses of these types and any unlisted type get no
    ''' handler. Numeric boxes use TextChanged rather than Click. Toolbars and menus only recurse
    ''' into their children, while split buttons get a handler and also recurse.
    ''' </summary>
    Private Sub AddItemHandler(ByRef Items As Ribbon.RibbonItemCollection)
        For Each item As Ribbon.RibbonItem In Items
            Select Case (item.GetType())
                Case GetType(Ribbon.RibbonButton)
                    AddHandler CType(item, Ribbon.RibbonButton).Click, AddressOf Me.ExecuteRibbon
                Case GetType(Ribbon.RibbonCheckBox)
                    AddHandler CType(item, Ribbon.RibbonCheckBox).Click, AddressOf Me.ExecuteRibbon
                Case GetType(Ribbon.RibbonNumericBox)
                    AddHandler CType(item, Ribbon.RibbonNumericBox).TextChanged, AddressOf Me.ExecuteRibbon
                Case GetType(Ribbon.RibbonToolBar)
                    AddItemHandler(CType(item, Ribbon.RibbonToolBar).Items)
                Case GetType(Ribbon.RibbonSplitButton)
                    AddHandler CType(item, Ribbon.RibbonSplitButton).Click, AddressOf Me.ExecuteRibbon
                    AddItemHandler(CType(item, Ribbon.RibbonSplitButton).Items)
                Case GetType(Ribbon.RibbonMenu)
                    AddItemHandler(CType(item, Ribbon.RibbonMenu).Items)
            End Select
        Next
    End Sub

    Private Sub FormOutput_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' The node Tag is converted to a text-field ID; a Tag that is not numeric throws. DoEvents
    ''' lets the selection and scroll repaint before the handler returns.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        If Not e.Node.Tag Is Nothing Then
            Dim id As Integer = Convert.ToInt32(e.Node.Tag)
            TextControl1.Focus()
            SelectBookmark(TextControl1, id)

            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Calls should be paired with EnableTextControl1_Changed. Enabling without a prior disable
    ''' adds a second subscription on top of the one made by Handles.
    ''' </summary>
    Public Sub DisableTextControl1_Changed()
        RemoveHandler TextControl1.Changed, AddressOf Me.TextControl1_Changed
    End Sub
    Public Sub EnableTextControl1_Changed()
        AddHandler TextControl1.Changed, AddressOf Me.TextControl1_Changed
    End Sub
    Private Sub TextControl1_Changed(sender As System.Object, e As System.EventArgs) Handles TextControl1.Changed
        ' Any edit marks the document as modified, which Apri checks before loading another file.
        _File.Modificato = True
    End Sub

    Private Sub TextControl1_DocumentLinkClicked(sender As System.Object, e As TXTextControl.DocumentLinkEventArgs) Handles TextControl1.DocumentLinkClicked

        ' The link's target name must be a numeric text-field ID; CInt throws otherwise.
        Dim id As Integer = CInt(e.DocumentLink.DocumentTarget.TargetName)
        SelectBookmark(TextControl1, id)
    End Sub

    Private Sub TextControl1_MouseDown(sender As Object, e As MouseEventArgs) Handles TextControl1.MouseDown
        ' Right-click opens the C1 context menu at the mouse position relative to the editor.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.C1ContextMenu1.ShowContextMenu(TextControl1, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Resets the file state and the ID counters, with the table ID starting at 100 and the field
    ''' ID at 1. It attaches the rulers and status bar and sets a 12-point default font. In preview
    ''' mode it removes the editor's context menu strip.
    ''' </summary>
    Public Sub SetupIniziale()
        _File.FileName = ""
        _File.Modificato = False

        _TableID = 100
        FieldID = 1
        TextControl1.RulerBar = RulerBar1
        TextControl1.VerticalRulerBar = RulerBar2
        TextControl1.StatusBar = StatusBar1
        TextControl1.Font = New System.Drawing.Font(b.x(8157), 12)


        If ClassPrintReport.Previewmode Then
            TextControl1.ContextMenuStrip = Nothing
        End If

    End Sub
    ''' <summary>
    ''' On Error Resume Next makes every step best effort, so a failing call is skipped and the next
    ''' one still runs. The result is an all-pages header with empty text, no frame, centered
    ''' alignment, and an Arabic page number starting at 1.
    ''' </summary>
    Public Sub InsertIntestazione(TXTextControl1 As TXTextControl.TextControl, InP As String)
        On Error Resume Next
        TXTextControl1.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.PageHeaderAllPages)
        Dim pf As New TXTextControl.PageNumberField

        pf.NumberFormat = TXTextControl.NumberFormat.ArabicNumbers
        pf.StartNumber = 1

        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderFirstPage).Selection.ParagraphFormat.Frame = TXTextControl.Frame.None
        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderFirstPage).Selection.Text = ""

        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderAllPages).Selection.FontSize = 160
        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderAllPages).Selection.ParagraphFormat.Frame = TXTextControl.Frame.None
        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderAllPages).Selection.Text = ""

        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderAllPages).Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        TextControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.PageHeaderAllPages).PageNumberFields.Add(pf)
    End Sub
    ''' <summary>
    ''' Scans every text field and acts on each one whose ID matches; fields with a negative Start
    ''' are skipped. The selection begins one position before Start, clamped at 0, and is widened to
    ''' cover the field plus one more. For example, Start 5 and Length 3 give Select(4, 5).
    ''' </summary>
    Public Sub SelectBookmark(Tx As TXTextControl.TextControl, Id As Integer)

        Dim txf As TXTextControl.TextField
        Dim iEnumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = Tx.TextFields.GetEnumerator()
        While iEnumerator.MoveNext()
            txf = iEnumerator.Current
            If txf.ID = Id Then
                If txf.Start >= 0 Then
                    Tx.Select(0, 1)
                    txf.ScrollTo()

                    Dim SelStart As Integer = txf.Start - 1
                    Dim SelLen As Integer = txf.Length
                    SelStart = Math.Max(0, SelStart)
                    SelLen = SelLen + (txf.Start - SelStart) + 1
                    Tx.Select(SelStart, SelLen)
                    Tx.InputPosition.ScrollTo(TXTextControl.InputPosition.ScrollPosition.ByCaret)
                End If

            End If
        End While

    End Sub
    Public Sub Nuovo()
        TextControl1.Text = ""
    End Sub
    ''' <summary>
    ''' Cancel aborts the load, Yes saves through Save with its defaults first, and No discards the
    ''' changes.
    ''' </summary>
    Public Sub Apri()
        If _File.Modificato Then
            Dim ris As Windows.Forms.DialogResult = MsgBox(b.x(8171), MsgBoxStyle.YesNoCancel, Application.ProductName)
            If ris = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If ris = Windows.Forms.DialogResult.Yes Then Save()
        End If

        Dim op As New OpenFileDialog
        op.Filter = b.x(8086)
        Dim ris1 As Windows.Forms.DialogResult = op.ShowDialog
        If ris1 = Windows.Forms.DialogResult.OK Then
            Dim filePath As String = op.FileName
            ' The FilterIndex cases assume the filter lists its formats in this order. Any index
            ' above 4 loads nothing, yet Modificato is still cleared.
            Select Case op.FilterIndex
                Case 1
                    TextControl1.Load(filePath, TXTextControl.StreamType.RichTextFormat)
                Case 2
                    TextControl1.Load(filePath, TXTextControl.StreamType.WordprocessingML)
                Case 3
                    TextControl1.Load(filePath, TXTextControl.StreamType.MSWord)
                Case 4
                    TextControl1.Load(filePath, TXTextControl.StreamType.AdobePDF)
            End Select
            _File.Modificato = False
        End If
    End Sub
    ''' <summary>
    ''' Image save mode is set to None for every format. The dialog appears when no file is current
    ''' or when ConNome is True; otherwise the current file is overwritten without asking.
    ''' </summary>
    Public Sub Save(Optional ConNome As Boolean = False, Optional filter As String = "Rich Text Format (*.rtf)|*.rtf|Microsoft Word (*.docx)|*.docx|Microsoft Word 97-2003 (*.doc)|*.doc|Adobe PDF (*.pdf)|*.pdf")
        Dim ss As New TXTextControl.SaveSettings
        ss.ImageSaveMode = TXTextControl.ImageSaveMode.None
        Try

            Dim ris As Windows.Forms.DialogResult
            Dim op As New SaveFileDialog
            op.Filter = filter
            Dim filePath As String = ""
            If _fileAperto.Length = 0 Or ConNome Then
                ris = op.ShowDialog
                filePath = op.FileName
            Else
                ris = Windows.Forms.DialogResult.OK
                filePath = _fileAperto
            End If


            ' The extension tests run in order and the first match wins. An extension that matches
            ' none writes nothing, but the path is still recorded and Modificato is cleared. A
            ' cancelled dialog changes nothing, and a save error is shown in a message box.
            If ris = Windows.Forms.DialogResult.OK Then
                If IO.Path.GetExtension(filePath).ToUpper.Contains(b.x(7947)) Then
                    TextControl1.Save(filePath, TXTextControl.StreamType.WordprocessingML, ss)
                ElseIf IO.Path.GetExtension(filePath).ToUpper.Contains(b.x(7958)) Then
                    TextControl1.Save(filePath, TXTextControl.StreamType.MSWord, ss)

                ElseIf IO.Path.GetExtension(filePath).ToUpper.Contains(b.x(7954)) Then
                    TextControl1.Save(filePath, TXTextControl.StreamType.RichTextFormat, ss)
                ElseIf IO.Path.GetExtension(filePath).ToUpper.Contains(b.x(7966)) Then
                    TextControl1.Save(filePath, TXTextControl.StreamType.AdobePDF, ss)
                End If
                _fileAperto = filePath
                _File.Modificato = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub
    Public Sub Print()
        ' Prints with an empty document name.
        TextControl1.Print("")
    End Sub
    Public Sub Elimina()
        TextControl1.Clear()
    End Sub
    Public Sub Annulla()
        TextControl1.Undo()
    End Sub
    Public Sub Ripeti()
        TextControl1.Redo()
    End Sub

    Public Sub Carattere()
        TextControl1.FontDialog()

    End Sub


    ''' <summary>
    ''' Applies the chosen font name to the current selection.
    ''' </summary>
    Private Sub ComboFont_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboFont.SelectedIndexChanged
        TextControl1.Selection.FontName = ComboFont.Text
    End Sub

End Class
