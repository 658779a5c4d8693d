Option Strict Off
Option Explicit On
#If VBC_BATCH_1_1_XX Then
Imports C1.Win.FlexGrid
#End If
Imports C1.Win.Command
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Dormeto.xDirectCad
Imports Microsoft.VisualBasic.FileIO
Imports Dormeto.Services


Partial Friend Class Frm_Strati
    Inherits System.Windows.Forms.Form

    Private Sub Canvas_MouseDown(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs)

    End Sub

    Private Sub cmd_Click()
        Me.Close()
    End Sub

	''' <summary>
	''' Fills columns 2 to 4 of Fg2 for rows R1 to r2 from the input in columns 0 and 1, then
	''' recomputes the layer averages. When R1 is greater than r2 no row is touched, but the
	''' averages are still recomputed.
	''' </summary>
	Private Sub Calcolo_ResD_Vmed(ByRef R1 As Integer, ByRef r2 As Integer, Optional ByRef Deb As Boolean = False)
		' After an error the message is shown and Resume Next goes on with the statement after the
		' failing one, so one bad row does not stop the others. A row that failed keeps its old values.
		On Error GoTo ERR_CMD

		Dim I As Integer
		Dim ResDin As Single
		Dim PasDin As Single
		Dim VelOnds As Single
		Dim VelV As Single
		Dim DinEff As Single
		Dim DatiG_Resist_Dinam As Single

		Dim TipoInd As Short
		Dim NRtg As Integer
		Dim RigaErrata As Boolean

		With Fg2
			' This is the last row index, not the row count.
			NRtg = .Rows.Count - 1
			For I = R1 To r2
				RigaErrata = False
				TipoInd = CShort(ValR(.Item(I, 1)))
				' A negative type leaves the whole sub. Later rows keep their old values and
				' ValoriMedi is not called.
				If TipoInd < 0 Then Exit Sub
				DatiG_Resist_Dinam = ValR(.Item(I, 0))


				ResDinamic_Pamm(IndiceStrumento, DatiG_Coeff_Sicurezza, DatiG_Resist_Dinam, NRtg, TipoInd, ResDin, PasDin, VelOnds, VelV, DinEff, Deb)
				If RigaErrata Then Continue For

				.Item(I, 2) = Format(ResDin, Num_Format)
				' Pressure and wave velocity are scaled by the user unit factor, but the
				' resistance in column 2 is not.
				.Item(I, 3) = Format(PasDin * UnitUser.Fat_M, Num_Format)
				.Item(I, 4) = Format(VelOnds * UnitUser.Fat_M, Num_Format)

			Next


			' The averages are recomputed once, after all rows are filled.
			Call ValoriMedi(Coefcorrelaznspt)
		End With

		Exit Sub
ERR_CMD:
		GMsgBox(Err.Description, MsgBoxStyle.Information, Nothing)
		RigaErrata = True
		Resume Next

	End Sub

End Class
