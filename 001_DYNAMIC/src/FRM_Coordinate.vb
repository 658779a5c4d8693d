' Shows one grid row per ProvaX entry, pairing CAD X/Y/Z with longitude, latitude and a third
' value, and keeps the two sets in step while the user edits. Load fills the grid, AfterEdit
' converts between the two systems, and OK copies every row back through SalvaDati before closing.
Imports C1.Win.FlexGrid
Imports C1.Win.Themes
Friend Class FRM_Coordinate

    Private Sub CmdApplica_Click()

        Me.Close()

    End Sub

    Private Sub CmdAnnulla_Click(eventSender As Object, eventArgs As EventArgs) Handles CmdAnnulla.Click

        Me.Close()

    End Sub

    Private Sub Cmdok_Click(eventSender As Object, eventArgs As EventArgs) Handles Cmdok.Click

        ' Saving must come before Close so the edited grid values are still readable.
        SalvaDati()
        Me.Close()

    End Sub

    Private Sub FRM_Coordinate_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        Translate_TranslateForm(Me)
        ' Columns 1 to 7 hold data; column 0 is never filled.
        FG2.Cols.Count = 8
        FG2(0, 1) = Lr(479, "")
        FG2(0, 2) = "X" & Environment.NewLine & UM_Len
        FG2(0, 3) = "Y" & Environment.NewLine & UM_Len
        FG2(0, 4) = "Z" & Environment.NewLine & UM_Len
        FG2(0, 5) = Lr(3033, "Longitude")
        FG2(0, 6) = Lr(3034, "Latitude")
        FG2(0, 7) = Lr(784, "m")

        Call Flex_HeaderGriglia(FG2, TextAlignEnum.CenterTop, 80)

        Dim i As Short
        ' Grid row i maps to ProvaX(i), so entry 0 is skipped and row 0 stays the header.
        For i = 1 To UBound(ProvaX)
            FG2(i, 1) = ProvaX(i).SiglaProva
            With ProvaX(i).VertCad
                FG2(i, 2) = .x.ToString("0.00")
                FG2(i, 3) = .Y.ToString("0.00")
                FG2(i, 4) = .z.ToString("0.00")
            End With
            FG2(i, 5) = ProvaX(i).Vert(0).x
            FG2(i, 6) = ProvaX(i).Vert(0).Y
            FG2(i, 7) = ProvaX(i).Vert(0).z
        Next i

    End Sub

    Private Sub SalvaDati()

        Dim i As Short
        For i = 1 To UBound(ProvaX)
            ' Rows are read back by index, so row order must match the order Load used.
            ProvaX(i).SiglaProva = FG2(i, 1).ToString.Trim
            ' CAD columns are stored into Vert(1), while the geographic columns go into Vert(0).
            ProvaX(i).Vert(1).x = ValR(FG2(i, 2))
            ProvaX(i).Vert(1).Y = ValR(FG2(i, 3))
            ProvaX(i).Vert(1).z = ValR(FG2(i, 4))
            ProvaX(i).Vert(0).x = ValR(FG2(i, 5))
            ProvaX(i).Vert(0).Y = ValR(FG2(i, 6))
            ProvaX(i).Vert(0).z = ValR(FG2(i, 7))
        Next i

    End Sub

    Private Sub FG2_AfterEdit(sender As Object, e As RowColEventArgs) Handles FG2.AfterEdit
        ' Editing X or Y recomputes columns 5 to 7; editing Z or column 7 converts nothing.
        If e.Col = 2 OrElse e.Col = 3 Then
            Dim coord() As Double
            coord = CadCoordToWGS84(ValR(FG2(e.Row, 2)), ValR(FG2(e.Row, 3)), ValR(FG2(e.Row, 4)))
            FG2(e.Row, 5) = coord(0)
            FG2(e.Row, 6) = coord(1)
            FG2(e.Row, 7) = coord(2)
        ElseIf e.Col = 5 OrElse e.Col = 6 Then
            Dim coord() As Double
            coord = WGS84ToCadCoord(ValR(FG2(e.Row, 5)), ValR(FG2(e.Row, 6)), ValR(FG2(e.Row, 7)))
            FG2(e.Row, 2) = coord(0)
            FG2(e.Row, 3) = coord(1)
            FG2(e.Row, 4) = coord(2)
        End If
    End Sub

    Private Sub FRM_Coordinate_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HTMLHelpContextual(Me, 1352, "")
    End Sub


End Class
