''' <summary>
''' Instrument list: one grid row per Strumenti entry (row i = Strumenti(i)), editable. Save writes
''' the list back to Strumenti and to the user's instrument file, in the binary form Load_Strumenti
''' reads. A row left with an empty Tipo is dropped; a new row gets the next free Id.
''' </summary>
Friend Class FRM_Strumenti

    ' Grid column headers, from the StrumentiStruct field comments.
    Private ReadOnly Intestazioni() As String = {"", "Id", "Tipo", "Ce;Cr;Cb;Cs", "Ck (cm)", "Q", "h", "Ap", "Ma", "Me", "Coef. Nspt",
        "D punta", "Angolo punta", "L aste", "Giunzione 1a asta", "Avanzamento", "Energia", "Rivestimento"}
    Private RigaDaSelezionare As Integer

    ''' <summary>Makes row indice (the Strumenti index) the current row, now or when the form loads.</summary>
    Public Sub Seleziona_Strumento(indice As Integer)
        RigaDaSelezionare = indice
        If FG2.Rows.Count > indice AndAlso indice > 0 Then FG2.Row = indice
    End Sub

    Private Sub FRM_Strumenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Translate_TranslateForm(Me)
        Dim n As Integer = If(Strumenti Is Nothing, 0, UBound(Strumenti))
        FG2.Cols.Count = Intestazioni.Length
        FG2.Rows.Count = n + 2
        For c As Integer = 1 To Intestazioni.Length - 1
            FG2(0, c) = Intestazioni(c)
        Next
        Flex_HeaderGriglia(FG2, C1.Win.FlexGrid.TextAlignEnum.CenterTop, 40)
        For i As Integer = 1 To n
            With Strumenti(i)
                Dim v() As Object = {.Id, .Tipo, .CeCrCbCs, .Passo, .PesoMaglio, .Volata, .Areap, .Pesoaste, .Massapassiva, .Coefcorrelaznspt,
                    .DiametroPuntaConica, .AngoloAperturaPunta, .LunghezzaAste, .ProfGiunzPrimaAsta, .AvanzamentoPunta, .EnergiaSpecifica, .Rivestimento}
                For c As Integer = 0 To v.Length - 1
                    FG2(i, c + 1) = v(c)
                Next
            End With
        Next
        Seleziona_Strumento(RigaDaSelezionare)
    End Sub

    Private Sub Cmdok_Click(sender As Object, e As EventArgs) Handles Cmdok.Click
        Dim lista As New List(Of StrumentiStruct)
        Dim maxId As Short = 0
        For r As Integer = 1 To FG2.Rows.Count - 1
            maxId = Math.Max(maxId, CShort(ValR(FG2(r, 1))))
        Next
        For r As Integer = 1 To FG2.Rows.Count - 1
            If String.IsNullOrWhiteSpace(If(FG2(r, 2), "").ToString) Then Continue For
            Dim s As New StrumentiStruct
            s.Id = CShort(ValR(FG2(r, 1)))
            If s.Id <= 0 Then maxId += 1S : s.Id = maxId
            s.Tipo = FG2(r, 2).ToString.Trim
            s.CeCrCbCs = If(FG2(r, 3), "").ToString.Trim
            s.Passo = CShort(ValR(FG2(r, 4)))
            s.PesoMaglio = ValR(FG2(r, 5))
            s.Volata = ValR(FG2(r, 6))
            s.Areap = ValR(FG2(r, 7))
            s.Pesoaste = ValR(FG2(r, 8))
            s.Massapassiva = ValR(FG2(r, 9))
            s.Coefcorrelaznspt = ValR(FG2(r, 10))
            s.DiametroPuntaConica = ValR(FG2(r, 11))
            s.AngoloAperturaPunta = ValR(FG2(r, 12))
            s.LunghezzaAste = ValR(FG2(r, 13))
            s.ProfGiunzPrimaAsta = ValR(FG2(r, 14))
            s.AvanzamentoPunta = ValR(FG2(r, 15))
            s.EnergiaSpecifica = ValR(FG2(r, 16))
            s.Rivestimento = CShort(ValR(FG2(r, 17)))
            lista.Add(s)
        Next
        lista.Insert(0, New StrumentiStruct)
        Strumenti = lista.ToArray()
        Salva_Strumenti(AppPaths.GetEquipmentMdvWritePath)
        Me.Close()
    End Sub

    ''' <summary>The count, then the array from index 0: what Load_Strumenti reads back.</summary>
    Friend Shared Sub Salva_Strumenti(file As String)
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim nf As Integer = FreeFile()
        FileOpen(nf, file, OpenMode.Binary, OpenAccess.Write)
        FilePut(nf, CShort(UBound(Strumenti)))
        FilePut(nf, Strumenti)
        FileClose(nf)
    End Sub

    Private Sub CmdAnnulla_Click(sender As Object, e As EventArgs) Handles CmdAnnulla.Click
        Me.Close()
    End Sub

End Class
