Partial Friend Class FRM_CLASSIFICAZIONE

    ''' <summary>
    ''' Stores FG1 and the result boxes into ProvaXCat(JAnalysis): the reverse of the Load fill.
    ''' Cells showing the placeholder text read as 0, and Cu goes back through Fat_C.
    ''' </summary>
    Private Sub Save_Data()
        If JAnalysis <= 0 Then Exit Sub
        With ProvaXCat(JAnalysis)
            For j As Integer = 1 To UBound(.NColpi)
                .z(j) = ValR(FG1(j, 1))
                .Descrizione(j) = If(FG1(j, 2), "").ToString
                .NColpi(j) = ValR(FG1(j, 3))
                .CoefCorrelazione(j) = ValR(FG1(j, 4))
                .TipoDescrizione(j) = If(FG1(j, 5), "").ToString
                .Tipo(j) = ValR(FG1(j, 6))
                .Nspt(j) = ValR(FG1(j, 9))
                .VS(j) = ValR(FG1(j, 10))
                .Cu(j) = ValR(FG1(j, 12)) / UnitUser.Fat_C
                .IndiceOthaGoto(j) = ValR(FG1(j, 13))
                .IndiceEtaDeposito(j) = ValR(FG1(j, 14))
                .IndiceAutoreCu(j) = ValR(FG1(j, 15))
            Next
            .Vs30 = ValR(TbxVS.Text)
            .Cu30 = ValR(TbxCU.Text) / UnitUser.Fat_C
            .Nspt30 = ValR(TbxNSPT.Text)
            .CategoriaSuolo = LBLSuolo.Text
            .PossibileTipoE = ChkPossibileTipoE.CheckState
            .PossibileTipoS2 = CheckS2.CheckState
            .StimaCategoria = CmbStimaCategoria.SelectedIndex
            .ParamGeotecAssegnati = ChKassegnati.CheckState
        End With
    End Sub

End Class
