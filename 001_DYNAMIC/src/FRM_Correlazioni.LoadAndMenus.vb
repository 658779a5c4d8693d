' Partial form class that builds the form's command menus, loads print and table settings when the
' form opens, and marks matching tree nodes. On close it writes the form's strati array and
' calcolata flag back into the Jprova entry of ProvaX or ProvaXPasso. Both menu builders attach
' every item to one caller-supplied handler. The Load handler attaches the context menu to TXTR
' before calling TreviewReport.
Option Explicit On
Imports C1.Win.FlexGrid
Imports Dormeto.Translation
Imports Dormeto
Imports WinForms.DataVisualization.Charting

Partial Friend Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the first node whose key equals mkey anywhere in Trv and marks its children and
    ''' grandchildren whose Tag equals jk, with green text and image 1. The found node itself and
    ''' deeper levels are not checked. If no node has that key, indexing the empty Find result
    ''' raises an exception.
    ''' </summary>
    Public Sub ColoraNodo(mkey As String, jk As Integer)

        Dim nd As TreeNode = Trv.Nodes.Find(mkey, True)(0)
        For Each nd1 As TreeNode In nd.Nodes
            If nd1.Tag = jk Then
                nd1.ForeColor = Color.Green
                nd1.ImageIndex = 1
            End If
            For Each nd2 As TreeNode In nd1.Nodes
                If nd2.Tag = jk Then
                    nd2.ForeColor = Color.Green
                    nd2.ImageIndex = 1
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Builds a menu bar of nine items, all wired to the same handler. Each item's Tag holds its
    ''' numeric code as a Short, so the handler can tell which item was clicked by reading the
    ''' sender's Tag. The order of the Add calls sets the display order.
    ''' </summary>
    Public Function CreateToolbar(CommandBars2_Execute As EventHandler) As MenuStrip

        Dim toolstrip = New MenuStrip()
        Dim btn As ToolStripMenuItem
        btn = New ToolStripMenuItem(Lr(214, ""))
        btn.Tag = CShort(214)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(219, ""))
        btn.Tag = CShort(219)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(330, ""))
        btn.Tag = CShort(330)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(331, ""))
        btn.Tag = CShort(331)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(418, ""))
        btn.Tag = CShort(418)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(340, ""))
        btn.Tag = CShort(340)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(224, ""))
        btn.Tag = CShort(224)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(225, ""))
        btn.Tag = CShort(225)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(381, ""))
        btn.Tag = CShort(381)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        CreateToolbar = toolstrip

    End Function

    ''' <summary>
    ''' Builds the same nine items as CreateToolbar, with the same codes in the same order, so a
    ''' change to one list needs the same change in the other to keep both menus in step.
    ''' </summary>
    Public Function CreateContextMenu(CommandBars2_Execute As EventHandler) As ContextMenuStrip

        Dim toolstrip = New ContextMenuStrip()
        Dim btn As ToolStripMenuItem
        btn = New ToolStripMenuItem(Lr(214, ""))
        btn.Tag = CShort(214)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(219, ""))
        btn.Tag = CShort(219)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(330, ""))
        btn.Tag = CShort(330)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(331, ""))
        btn.Tag = CShort(331)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(418, ""))
        btn.Tag = CShort(418)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(340, ""))
        btn.Tag = CShort(340)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(224, ""))
        btn.Tag = CShort(224)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(225, ""))
        btn.Tag = CShort(225)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        btn = New ToolStripMenuItem(Lr(381, ""))
        btn.Tag = CShort(381)
        AddHandler btn.Click, CommandBars2_Execute
        toolstrip.Items.Add(btn)

        CreateContextMenu = toolstrip

    End Function

    Private Sub FRM_Correlazioni_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Runs before On Error Resume Next, so an exception raised here is not suppressed.
        DormetoTrial.DemoOverlay.Cover(Me, ClassRegistrazione.VersioneGPA_WP() <> ClassRegistrazione.EVersion.FULL, Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)
        ' From here on, a failing statement is skipped and the next one runs. For example, if the
        ' stored TableStyleCell value cannot be converted by CBool, X_Str keeps its default False
        ' and TableStyleCell becomes 0.
        On Error Resume Next

        TableLayoutPanel1.Dock = DockStyle.Fill
        Trv.Dock = DockStyle.Fill
        FG2.Dock = DockStyle.Fill
        TXTR.Dock = DockStyle.Fill
        ProgressBar1.Visible = True

        Call Translate_TranslateForm(Me)

        mnugestione.Visible = False
        Mnupersonalizza.Visible = False

        ' Val reads only the leading number of the stored text. For example "12abc" gives 12, and
        ' text with no leading digits gives 0.
        MargSin = Val(GetSetting_D(("MargSin"), TEXTSETT)) : MargDes = Val(GetSetting_D(("MargDes"), TEXTSETT))
        MargSup = Val(GetSetting_D(("MargSup"), TEXTSETT)) : MargInf = Val(GetSetting_D(("MargInf"), ""))

        TablecolorHeading = GetSetting_D(("TablecolorHeading"), "")
        TablecolorBack = GetSetting_D(("TablecolorBack"), "")
        Dim X_Str As Boolean = CBool(GetSetting_D("TableStyleCell", ""))
        If X_Str = True Then TableStyleCell = 1 Else TableStyleCell = 0
        Header_Text = GetSetting_D(("Testo"), "")

        ' Processes pending window messages so the progress bar shown above can paint before
        ' TreviewReport runs.
        Application.DoEvents()

        ' The text box's context menu sends its clicks to CommandBars3_Execute.
        TXTR.ContextMenuStrip = CreateContextMenu(AddressOf CommandBars3_Execute)

        TreviewReport()
        ProgressBar1.Visible = False
    End Sub

    Private Sub FRM_Correlazioni_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FRM_Correlazioni_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next

        ' The type of ProvaX(Jprova) chooses the target array: 0 stores into ProvaX, 1 stores into
        ' ProvaXPasso at the same index, and any other value stores nothing.
        If ProvaX(Jprova).TipoElaborazione = 0 Then
            ' ReDim gives the target the same upper bound as strati, so Array.Copy of
            ' strati.Length elements fits exactly. The stored array is a separate array object
            ' from the form's strati.
            ReDim ProvaX(Jprova).strati(strati.GetUpperBound(0))
            Array.Copy(strati, ProvaX(Jprova).strati, strati.Length)
            ProvaX(Jprova).calcolata = calcolata
        ElseIf ProvaX(Jprova).TipoElaborazione = 1 Then
            ReDim ProvaXPasso(Jprova).strati(strati.GetUpperBound(0))
            Array.Copy(strati, ProvaXPasso(Jprova).strati, strati.Length)
            ProvaXPasso(Jprova).calcolata = calcolata
        End If
    End Sub

    Public Sub mnuannulla_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuannulla.Click
        TXTR.Undo()
    End Sub

    Public Sub mnucomprimi_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnucomprimi.Click
        Dim jk As Short
        ' Needs a selected node, because reading Index with no selection raises an exception that
        ' this handler does not catch.
        jk = Trv.SelectedNode.Index
        ' Root positions 0 to 2 are never collapsed. Only a selected root node is collapsed, so the
        ' index always refers to the root nodes.
        If jk > 2 AndAlso Trv.SelectedNode.Parent Is Nothing Then
            Trv.Nodes(jk).Collapse()
        End If
    End Sub

    Public Sub mnucopia_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnucopia.Click
        TXTR.Copy()
    End Sub

End Class
