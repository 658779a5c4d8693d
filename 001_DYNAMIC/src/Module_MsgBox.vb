' Wraps MsgBox so every dialog gets a caption: an explicit Title, else the application title, else
' the product name, else ir(58929).
Option Strict Off
Option Explicit On

Module Module_MsgBox

	Public Function GMsgBox(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.ApplicationModal, Optional Title As Object = Nothing) As MsgBoxResult
		' Determine title if not provided
		Dim sTitle As String = ""
		Try
			' A Title that cannot convert to text is ignored and treated as missing.
			If Title IsNot Nothing Then sTitle = CStr(Title)
		Catch
		End Try
		If String.IsNullOrEmpty(sTitle) Then
			Try
				sTitle = My.Application.Info.Title
			Catch
			End Try
			If String.IsNullOrEmpty(sTitle) Then
				Try
					sTitle = My.Application.Info.ProductName
				Catch
				End Try
			End If
			If String.IsNullOrEmpty(sTitle) Then sTitle = ir(58929)
		End If
		Return MsgBox(Prompt, Buttons, sTitle)
	End Function
End Module
