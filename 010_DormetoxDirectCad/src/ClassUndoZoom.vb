' Keeps a history of zoom rectangles that works like a browser's back and forward list. ADD
' appends a view and discards any views ahead of the cursor. GetPrev and GetNext move the cursor
' back or forward, staying put at either end.
Imports System.Drawing
Public Class ClassUndoZoom
	Private Coda As ArrayList
	Private IndexZoom As Integer
	Public ReadOnly Property CanZoomPrev() As Boolean
		Get
			If Coda.Count <= 1 Then Return False
			If IndexZoom - 1 < 0 Then Return False
			Return True
		End Get
	End Property
	Public ReadOnly Property CanZoomNext() As Boolean
		Get
			If IndexZoom + 1 <= Coda.Count - 1 Then
				Return True
			Else
				Return False
			End If
		End Get
	End Property
	Public Sub New()
		Coda = New ArrayList
		' -1 marks an empty history, and the first ADD brings it to 0.
		IndexZoom = -1
	End Sub
	Public Sub ADD(ByVal R As RectangleF)
		' Example: with three views and the cursor at 0, entries 1 and 2 are dropped before
		' appending, so the new view becomes index 1.
		If IndexZoom <> Coda.Count - 1 Then
			Dim tmpCoda As ArrayList = New ArrayList
			For i As Integer = 0 To IndexZoom
				tmpCoda.Add(Coda.Item(i))
			Next i
			Coda = tmpCoda
		End If
		Coda.Add(R)
		IndexZoom += 1
	End Sub
	Public Function GetPrev() As RectangleF
		If IndexZoom - 1 >= 0 Then IndexZoom -= 1
		Dim a As Object = Coda.Item(IndexZoom)
		If a Is Nothing Then Return Nothing
		Return CType(a, RectangleF)
	End Function
	Public Function GetNext() As RectangleF
		If IndexZoom + 1 <= Coda.Count - 1 Then IndexZoom += 1
		Dim a As Object = Coda.Item(IndexZoom)
		If a Is Nothing Then Return Nothing
		Return CType(a, RectangleF)
	End Function
End Class
