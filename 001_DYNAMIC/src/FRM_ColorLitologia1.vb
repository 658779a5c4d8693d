Imports System.Windows.Forms
Imports C1.Win.FlexGrid
Imports Dormeto.Wrapper

Friend Class FRM_ColorLitologia1
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One colour picker is shared by all three grids' button handlers and is disposed when the
    ''' form closes.
    ''' </summary>
    Dim dlgCommonDialogColor As New ColorDialog
	Private Sub CmdAnnulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdannulla.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Copies the edited grid back into table entry jt, so any rows after the first blank
	''' description are dropped.
	''' </summary>
	Public Sub SalvaTabella(ByVal FG3_1 As C1FlexGrid, ByVal jt As Integer)
		Dim i As Integer

		' Finds the first row whose description is empty. If every data row is filled, the loop
		' ends with i equal to Rows.Count.
		For i = 1 To FG3_1.Rows.Count - 1
			If Len(FG3_1.Item(i, 0)) = 0 Then Exit For
		Next i
		' Example: rows 1 to 3 are filled and row 4 is blank, so the loop exits at i = 4 and Num
		' becomes 3.
		ColorLitosTable(jt).Num = i - 1
		For i = 1 To ColorLitosTable(jt).Num
			ColorLitosTable(jt).Descrizione(i) = Trim(FG3_1.Item(i, 0))
			' Val turns a non-numeric cell into 0.
			ColorLitosTable(jt).IntervalloN(i).e1 = Val(FG3_1.Item(i, 1))
			ColorLitosTable(jt).IntervalloN(i).E2 = Val(FG3_1.Item(i, 2))
            ColorLitosTable(jt).Color(i) = Flex_Get_Colore(FG3_1, i, 3).ToArgb
		Next i
	End Sub
	''' <summary>
	''' Writes the headers into row 0, then rows 1 to Num from table entry j, which is the reverse
	''' of SalvaTabella.
	''' </summary>
	Public Sub RiempiTabella(ByVal FG3_1 As C1FlexGrid, ByVal j As Integer)
		Dim i As Integer
		Flex_HeaderGriglia(FG3_1, TextAlignEnum.CenterTop, 50)
        FG3_1.Cols(3).ComboList = TRt(28319)
		FG3_1.Item(0, 0) = Lr(543, "")
		FG3_1.Item(0, 1) = Lr(866, "")
		FG3_1.Item(0, 2) = Lr(867, "")
		FG3_1.Item(0, 3) = Lr(344, "") 'Colore
        With ColorLitosTable(j)
            For i = 1 To .Num
                FG3_1.Item(i, 0) = .Descrizione(i)
                FG3_1.Item(i, 1) = .IntervalloN(i).e1
                FG3_1.Item(i, 2) = .IntervalloN(i).E2
                ' Or -16777216 forces the alpha byte to FF, so a stored value without alpha still
                ' shows as an opaque colour.
                Flex_AssegnaColore(FG3_1, i, 3, Color.FromArgb(.Color(i) Or -16777216))
            Next i
        End With
	End Sub

    Private Sub FRM_ColorLitologia1_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Call Translate_TranslateForm(Me)
        ' Grids 1, 2 and 3 map to table entries 1, 2 and 3, and the OK handler saves them with the
        ' same mapping.
        RiempiTabella(FG3_1, 1)
        RiempiTabella(FG3_2, 2)
        RiempiTabella(FG3_3, 3)
    End Sub

    Private Sub FG3_1_CellButtonClick(sender As Object, e As RowColEventArgs) Handles FG3_1.CellButtonClick
        ' Only the colour column opens the picker. If the dialog is cancelled, the cell is left
        ' unchanged.
        If e.Col = 3 Then
            If dlgCommonDialogColor.ShowDialog(Me) = DialogResult.OK Then
                Flex_AssegnaColore(FG3_1, e.Row, 3, dlgCommonDialogColor.Color)
            End If
        End If
    End Sub

    Private Sub FG3_2_CellButtonClick(sender As Object, e As RowColEventArgs) Handles FG3_2.CellButtonClick
        If e.Col = 3 Then
            If dlgCommonDialogColor.ShowDialog(Me) = DialogResult.OK Then
                Flex_AssegnaColore(FG3_2, e.Row, 3, dlgCommonDialogColor.Color)
            End If
        End If
    End Sub

    Private Sub FG3_3_CellButtonClick(sender As Object, e As RowColEventArgs) Handles FG3_3.CellButtonClick
        If e.Col = 3 Then
            If dlgCommonDialogColor.ShowDialog(Me) = DialogResult.OK Then
                Flex_AssegnaColore(FG3_3, e.Row, 3, dlgCommonDialogColor.Color)
            End If
        End If
    End Sub

    Private Sub cmdok_Click_1(sender As Object, e As EventArgs) Handles cmdok.Click
        ' The table is written only here, so closing any other way discards the edits.
        SalvaTabella(FG3_1, 1)
        SalvaTabella(FG3_2, 2)
        SalvaTabella(FG3_3, 3)
        Me.Close()
    End Sub

    Private Sub cmdannulla_Click_1(sender As Object, e As EventArgs) Handles cmdannulla.Click
        Me.Close()
    End Sub

    Private Sub FRM_ColorLitologia1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        dlgCommonDialogColor.Dispose()
    End Sub
End Class
