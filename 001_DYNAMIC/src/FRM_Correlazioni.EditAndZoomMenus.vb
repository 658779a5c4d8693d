' Handles the form's edit, zoom and options menu commands, and fills the grid FG2 when a tree node
' is clicked. Most menu handlers forward to a single TXTR call, but zoom out is guarded by a lower
' limit. ClickNodo reads the clicked node's parent Name to pick which entries of strati go into
' FG2, and may also move the TXTR selection to the node's text. It then passes FG2 and the node to
' TerreniCoesivi_Click or TerreniIncoerenti_Click, which run only after the rows are written.
Imports C1.Win.Command
Imports TXTextControl.Editor

#If Not Versions = "DOTNET" Then

#Else
Imports TXTextControl
#End If

Partial Friend Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form


    Sub Mnupersonalizza_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Mnupersonalizza.Click
        ' Shows FRM_OPZS modally with this form as owner, so this form waits until that dialog
        ' closes.
        FRM_OPZS.ShowDialog(Me)
    End Sub
    Public Sub mnuripristina_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuripristina.Click
        Me.TXTR.Redo()
    End Sub
    Public Sub mnuseleziona_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuseleziona.Click
        Me.TXTR.SelectAll()
    End Sub
    Public Sub mnutaglia_Click(eventSender As Object, eventArgs As EventArgs) Handles mnutaglia.Click
        Me.TXTR.Cut()
    End Sub
    Public Sub mnucalcellatabella_Click(eventSender As Object, eventArgs As EventArgs) Handles mnucalcellatabella.Click
        Me.TXTR.Tables.Remove()
    End Sub
    Public Sub mnuzoommmeno_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuzoommmeno.Click
        ' Zoom out applies only while the result stays above 20: from 40 it goes to 30, but from
        ' 30 the result would be 20, which fails the test, so the factor stays at 30.
        If Me.TXTR.ZoomFactor - 10 > 20 Then
            Me.TXTR.ZoomFactor = Me.TXTR.ZoomFactor - 10
        End If
    End Sub
    Public Sub mnuzoomp_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuzoomp.Click
        ' Each click adds 10 with no bound checked here, e.g. 100 becomes 110.
        Me.TXTR.ZoomFactor = Me.TXTR.ZoomFactor + 10
    End Sub
    Private Sub Textmetodo_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles Textmetodo.TextChanged


    End Sub
    ''' <summary>
    ''' Rebuilds FG2 for a clicked tree node; a root node has no Parent, so it leaves the grid and
    ''' text fields unchanged.
    ''' </summary>
    Public Sub ClickNodo(ByVal Node As TreeNode)
        Dim j As Short
        Dim i As Short


        If Not Node.Parent Is Nothing Then


            With FG2
                .Clear()
                Flex_HeaderGriglia(FG2, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 50)
                ' j counts the grid rows written so far; row 0 holds the headers, so the first
                ' matching entry lands in row 1.
                j = 0
                .Cols.Count = 5
                .Item(0, 0) = ir(128390) ''N.
                .Item(0, 1) = Lr(457, "") ''Prg
                .Item(0, 2) = Lr(769, ir(128409)) '' strato
                .Item(0, 3) = ScriviNSPT(Jprova, False)
                .Item(0, 4) = Lr(689, "") & ir(128427)  ''lunghezza mt

                Txtparent.Text = Node.Parent.Name
                ' For these three parent names the method text joins the parent's text and the
                ' node's text; for any other parent only the node's text is shown.
                If Node.Parent.Name = ir(128421) Or Node.Parent.Name = ir(128440) Or Node.Parent.Name = ir(128459) Then
                    Textmetodo.Text = Node.Parent.Text & ir(128449) & Node.Text
                Else
                    Textmetodo.Text = Node.Text
                End If
                Select Case Node.Parent.Name
                    ' Two of these names recur in the next Select Case, so such a node both moves
                    ' the text selection and fills the grid.
                    Case ir(128479), ir(128468), ir(128465)

                        Me.TXTR.Focus()
                        ' Searches the TXTR text for the node's caption from position 1; a
                        ' negative result means no match, and the selection stays where it was.
                        Dim posTrovata As Integer = Me.TXTR.Find(Node.Text, 1, CType(16, TXTextControl.FindOptions))
                        If posTrovata >= 0 Then
                            Me.TXTR.Selection.Start = posTrovata
                        End If
                End Select

                Select Case Node.Parent.Name
                    Case ir(128479), ir(128494), ir(128491), ir(128483), ir(128504), ir(128500), ir(128496), ir(129549), ir(129542), ir(129538)
                        .Cols.Count = 5

                        ' Index 0 of strati is skipped. Only entries with TipoTerr 2 or 3 get a
                        ' row, and column 1 stores the index i so a row can be traced back to its
                        ' entry.
                        For i = 1 To UBound(strati)
                            If (strati(i).TipoTerr = 2 Or strati(i).TipoTerr = 3) Then
                                j = j + 1
                                .Item(j, 0) = CInt(strati(i).Id).ToString
                                .Item(j, 1) = CInt(i).ToString
                                .Item(j, 2) = strati(i).Descrizione
                                .Item(j, 3) = strati(i).NsptMedio.ToString(ir(129704))
                                .Item(j, 4) = strati(i).z
                            End If
                        Next i
                        ' Called after the loop, so the handler receives the grid already filled.
                        TerreniCoesivi_Click(FG2, Node)
                    Case ir(128468), ir(129566), ir(129558), ir(128421), ir(129555), ir(128440), ir(128459), ir(129552), ir(129580), ir(129568), ir(129592), ir(129588), ir(129614), ir(129610), ir(129604), ir(129600), ir(129628), ir(129642), ir(129679), ir(129674)
                        .Cols.Count = 5
                        For i = 1 To UBound(strati)
                            ' This branch keeps TipoTerr 1 or 3, so an entry with TipoTerr 3 is
                            ' listed under both branches.
                            If (strati(i).TipoTerr = 1 Or strati(i).TipoTerr = 3) Then
                                j = j + 1
                                .Item(j, 0) = CInt(strati(i).Id).ToString
                                .Item(j, 1) = CInt(i).ToString
                                .Item(j, 2) = strati(i).Descrizione
                                .Item(j, 3) = strati(i).NsptMedio.ToString(ir(129704))
                                .Item(j, 4) = strati(i).z
                            End If
                        Next i
                        TerreniIncoerenti_Click(FG2, Node)
                End Select
            End With
        End If
    End Sub
End Class
