' Shows the entries of the shared ClassIndice instance as a bookmark tree. The constructor takes
' the instance and fills the tree right away through CaricaDati. Each entry's indent picks its
' depth, and each node's Tag keeps the entry's field ID.
Partial Class FormSegnalibri
    Dim Indice As ClassIndice
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Indice = ClassIndice.getInstance()
 
        CaricaDati()

    End Sub
    Public Sub CaricaDati()
        Dim Nodo As Windows.Forms.TreeNode = Nothing
        Dim Nodo2 As Windows.Forms.TreeNode = Nothing
        Dim Nodo3 As Windows.Forms.TreeNode = Nothing

        TreeView1.Nodes.Clear()
        Dim ind As Integer = 0

        ' Entries are numbered from 1 to CountElenco. Each indent 1, 2 or 3 node attaches under
        ' the most recent node one level up. Indents 0, 1, 2, 1 give root A, child B, grandchild
        ' C, then a second child of A. Other indents add nothing.
        For i As Integer = 1 To Indice.CountElenco()
            ind = Indice.GetIndent(i)
            If ind = 0 Then
                'Adesso creo il nodo di primo livello
                Nodo = TreeView1.Nodes.Add(Indice.GetTitolo(i).Replace(vbTab, ""))
                    Nodo.Tag = Indice.GetFieldID(i)
            End If
            If ind = 1 Then
                Nodo2 = Nodo.Nodes.Add(Indice.GetTitolo(i).Replace(vbTab, ""))
                    Nodo2.Tag = Indice.GetFieldID(i)
            End If
            If ind = 2 Then
                Nodo3 = Nodo2.Nodes.Add(Indice.GetTitolo(i).Replace(vbTab, ""))
                    Nodo3.Tag = Indice.GetFieldID(i)
            End If
            If ind = 3 Then
                Nodo3.Nodes.Add(Indice.GetTitolo(i).Replace(vbTab, "")).Tag = Indice.GetFieldID(i)
            End If
        Next
        TreeView1.ExpandAll()
    End Sub
    Public Sub SalvaDati()


    End Sub

    Private Sub FormSegnalibri_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

    End Sub

    Private Sub TreeView1_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        ' The clicked node's Tag gives back the field ID stored when the tree was built.
        Dim idprg = e.Node.Tag
    End Sub
End Class
