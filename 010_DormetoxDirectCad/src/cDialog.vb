''' <summary>
''' Collects items to pre-print, either text strings or lines, and returns them one at a time
''' through GetPPData. Set PPFontName and PPFontSize before adding strings, because each string
''' takes the font in effect when it is added. PrePrintCount is the last valid index.
''' GetDXFFilterData copies the shared DXF filter settings into its ByRef parameters.
''' </summary>
Public Class cDialog
#Region "String print feed"
	Public ScaleStep As Double = 50
	Public PPFontName As String = "Arial"
	Public PPFontSize As Single = 10
	Private pp() As rkPrePrint
	Public PrePrintCount As Integer
	Private Structure rkPrePrint
		Public Tipo As String
		Public strValue As String
		Public x As Single, y As Single
		Public FontName As String
		Public FontSize As Single
		Public x1 As Single, y1 As Single
		Public x2 As Single, y2 As Single
	End Structure
	Public Sub GetDXFFilterData(ByRef posx As Double, ByRef posy As Double, ByRef ScaX As Double, ByRef ScaY As Double, ByRef xmin As Double, ByRef ymin As Double, ByRef xmax As Double, ByRef ymax As Double, ByRef sExcludelayers As String, ByRef Angle As Single)
		' The values come from the shared global filter, not from this instance.
		With DormeToCad.PubFun.GloDXFFilter
			posx = .Pos.x
			posy = .Pos.y
			ScaX = .Scale.x
			ScaY = .Scale.y
			xmin = .Bounds.xmin
			ymin = .Bounds.ymin
			xmax = .Bounds.xmax
			ymax = .Bounds.ymax
			sExcludelayers = .sLayers
			Angle = .Angle
		End With
	End Sub
	Public Sub AddPrePrintString(ByRef strValue As String, ByRef x As Single, ByRef y As Single)
		Me.PrePrintCount += 1
		' The count is raised before the array grows, so slot 0 is never filled and, after n
		' additions, the valid items run from 1 to n.
		ReDim Preserve pp(Me.PrePrintCount)
		With pp(Me.PrePrintCount)
			.Tipo = "STRING"
			.strValue = strValue
			.FontName = Me.PPFontName
			.FontSize = Me.PPFontSize
			.x = x : .y = y
		End With
	End Sub
	Public Sub AddPrePrintLine(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single)
		Me.PrePrintCount += 1
		ReDim Preserve pp(Me.PrePrintCount)
		' Line items leave the string and font fields unset, so GetPPData returns them as Nothing
		' or zero.
		With pp(Me.PrePrintCount)
			.Tipo = "LINE"
			.x1 = x1 : .y1 = y1
			.x2 = x2 : .y2 = y2
		End With
	End Sub
	''' <summary>
	''' i must lie between 1 and PrePrintCount. Every field is copied whatever the kind, so callers
	''' branch on tp.
	''' </summary>
	Public Sub GetPPData(ByRef i As Integer, ByRef tp As String, ByRef strv As String, ByRef fntn As String, ByRef fnts As Single, ByRef x As Single, ByRef y As Single, ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single)
		With pp(i)
			tp = .Tipo
			strv = .strValue
			fntn = .FontName
			fnts = .FontSize
			x = .x
			y = .y
			x1 = .x1
			y1 = .y1
			x2 = .x2
			y2 = .y2
		End With
	End Sub
	Public Sub ShowPrint(ByVal dCAD As DormeToCad.DirectCAD)
	End Sub
#End Region
End Class
