' The report window's jobs, driven the way 001_DYNAMIC drives them (ClassPrintReport), and its rules.
Public Class ReportTests
    Implements IDisposable

    Private ReadOnly c As New ClassPrintReport()
    Private ReadOnly tx As TXTextControl.TextControl = c.getTxTextControl()
    Private ReadOnly frm As Form = tx.FindForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
    End Sub

    ''' <summary>A member of the report window (its controls are Friend).</summary>
    Private Function W(name As String) As Object
        Return frm.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
    End Function

    Private Sub Shown()
        c.showForm(FormWindowState.Normal)
    End Sub

    ''' <summary>Runs passo while a timer answers each file dialog with file and closes every other dialog.
    ''' Returns the number of message boxes.</summary>
    Private Function Dialoghi(file As String, passo As Action) As Integer
        Dim n As Integer, visti As New HashSet(Of Form), t As New Timer With {.Interval = 200}
        Dim nascosto = Function(o As Object, ty As Type, nome As String) ty.GetField(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(o)
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso Not visti.Contains(x)).ToArray()
                    visti.Add(f)
                    Dim d As FileDialog = Nothing, ty As Type = f.GetType()
                    While ty IsNot Nothing AndAlso d Is Nothing
                        d = TryCast(nascosto(f, ty, "owner"), FileDialog) : ty = ty.BaseType
                    End While
                    If f.GetType().Name = "MessageBoxForm" Then n += 1
                    If d IsNot Nothing Then
                        CType(nascosto(d, GetType(FileDialog), "fileNameComboBox"), Control).Text = file
                        f.BeginInvoke(Sub() CType(nascosto(d, GetType(FileDialog), "openSaveButton"), Button).PerformClick())
                    Else
                        f.BeginInvoke(Sub() f.Close())
                    End If
                Next
            End Sub
        t.Start()
        Try
            passo()
        Finally
            t.Dispose()
        End Try
        Return n
    End Function

    ''' <summary>Makes file the report's open file.</summary>
    Private Sub Aperto(file As String)
        frm.GetType().GetField("_fileAperto", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, file)
    End Sub

    Private Function Tabella(ByRef id As Integer) As String(,)
        Dim m(3, 2) As String, a(3, 2) As ClassPrintReport.EnumAlign
        For r As Integer = 1 To 3
            For k As Integer = 1 To 2
                m(r, k) = "r" & r & "c" & k
            Next
        Next
        c.PrintMatrix2(m, a, Color.LightBlue, Color.Black, Color.White, Color.Black, True, id)
        Return m
    End Function

    <Fact>
    Public Sub TextAndTableSurviveRtf()
        c.Write("Relazione", ClassPrintReport.EnumAlign.ALIGN_CENTER, True)
        Dim id As Integer = 0
        Tabella(id)
        c.TableAssignvalue(id, 3, 2, "9.5", Color.Yellow.ToArgb())
        Dim f As String = IO.Path.GetTempFileName()
        tx.Save(f, TXTextControl.StreamType.RichTextFormat)
        Dim back As New TXTextControl.TextControl()
        back.Load(f, TXTextControl.StreamType.RichTextFormat)
        Assert.StartsWith("Relazione" & vbLf & "r1c1", back.Text)
        Assert.Equal("9.5", back.Tables.GetItem(id).Cells.GetItem(3, 2).Text)
        back.Select(0, 1)
        Assert.True(back.Selection.Bold)
    End Sub

    <Fact>
    Public Sub BookmarksReachIndexAndTree()
        Shown()
        c.IndiceClear()
        c.InsertBookMark("Prova 1", 0, True)
        c.Write("Prova 1")
        c.InsertBookMark("Strati", 1, True)
        c.Write("Strati")
        c.PageBreak()
        c.InsertBookMark("Prova 2", 0, True)
        c.Write("Prova 2")
        c.StampaIndiceVeloce()
        c.CaricaTV()
        Dim tv As TreeView = W("TreeView1")
        Assert.Equal({"Prova 1", "Prova 2"}, tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal("Strati", tv.Nodes(0).Nodes(0).Text)
        Assert.EndsWith("Prova 1" & vbTab & "1" & vbLf & vbTab & "Strati" & vbTab & "1" & vbLf & "Prova 2" & vbTab & "2" & vbLf, tx.Text)
        ' a click on a node selects its bookmark in the text
        frm.GetType().GetMethod("TreeView1_NodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {tv, New TreeNodeMouseClickEventArgs(tv.Nodes(0).Nodes(0), MouseButtons.Left, 1, 0, 0)})
        Assert.Equal(tx.Text.IndexOf("Strati"), tx.SelectionStart)
        ' a bookmark not meant for the index stays out of it
        c.InsertBookMark("Nascosto", 0, False)
        c.CaricaTV()
        Assert.Equal(3, tv.GetNodeCount(True))
    End Sub

    <Fact>
    Public Sub TableRowsInsertAndDeleteFromRibbon()
        Shown()
        Dim id As Integer = 0
        Tabella(id)
        tx.Select(tx.Text.IndexOf("r2c1"), 0)
        W("RibbonInserisciRiga").PerformClick()
        Assert.Equal(4, tx.Tables.GetItem(id).Rows.Count)
        Assert.Equal("", tx.Tables.GetItem(id).Cells.GetItem(3, 1).Text)
        tx.Select(tx.Text.IndexOf("r2c1"), 0)
        W("ButtonEliminaRiga").PerformClick()
        Assert.Equal({"r1c1", "", "r3c1"}, Enumerable.Range(1, 3).Select(Function(r) tx.Tables.GetItem(id).Cells.GetItem(r, 1).Text))
        ' outside a table the table buttons do nothing
        tx.Select(tx.TextLength, 0)
        W("ButtonEliminaRiga").PerformClick()
        Assert.Equal(3, tx.Tables.GetItem(id).Rows.Count)
    End Sub

    <Fact>
    Public Sub FindFromRibbon()
        Shown()
        c.Write("uno due tre due")
        W("ButtonTrova").PerformClick()
        Dim dlg As Form = frm.OwnedForms.Last()
        dlg.Controls.OfType(Of TextBox)().First().Text = "due"
        tx.Select(0, 0)
        CType(dlg.AcceptButton, Button).PerformClick()
        Assert.Equal(4, tx.SelectionStart)
        CType(dlg.AcceptButton, Button).PerformClick()
        Assert.Equal(12, tx.SelectionStart)
        Assert.Equal(-1, tx.Find("quattro", 0, TXTextControl.FindOptions.None))
    End Sub

    <Fact>
    Public Sub WritingStopsOnceWindowIsClosed()
        Shown()
        c.Write("prima")
        frm.Close()
        Assert.True(ClassPrintReport.IsClosed)
        c.Write("dopo")
        Dim id As Integer = 0
        Tabella(id)
        Assert.Equal("prima" & vbLf, tx.Text)
        Dim altro As New ClassPrintReport(New TXTextControl.TextControl())
        Assert.False(ClassPrintReport.IsClosed)
    End Sub

    <Fact>
    Public Sub NewTablesGetTheirOwnIds()
        Dim a As Integer = 0, b As Integer = 0, fisso As Integer = 7
        Tabella(a)
        Tabella(b)
        Tabella(fisso)
        Assert.NotEqual(0, a)
        Assert.Equal(a + 1, b)
        Assert.Equal(7, fisso)
        c.TableAssignvalue(b, 1, 1, "B", 0)
        c.TableAssignvalue(99, 1, 1, "nessuna", 0)
        Assert.Equal("r1c1", tx.Tables.GetItem(a).Cells.GetItem(1, 1).Text)
        Assert.Equal("B", tx.Tables.GetItem(b).Cells.GetItem(1, 1).Text)
    End Sub

    ' With a file already open, save with name still asks for the name and writes there.
    <Fact>
    Public Sub SaveWithNameAsksForANameWhenAFileIsOpen()
        Shown()
        c.Write("testo")
        Dim vecchio As String = IO.Path.GetTempFileName(), nuovo As String = vecchio & ".docx"
        Aperto(vecchio)
        Dialoghi(nuovo, Sub() W("RibbonButtonSalvaConNome").PerformClick())
        Assert.True(IO.File.Exists(nuovo))
    End Sub

    ' A save that fails says so.
    <Fact>
    Public Sub FailedSaveShowsAMessage()
        Shown()
        c.Write("testo")
        Aperto(IO.Path.Combine(IO.Path.GetTempPath(), "manca_" & Guid.NewGuid().ToString("N"), "report.docx"))
        Assert.Equal(1, Dialoghi("", Sub() W("RibbonSalva").PerformClick()))
    End Sub

End Class
