Imports DYNAMIC
Imports System.CodeDom
Namespace Global.RenbeRel
Module Module_Utility
    ''' <summary>
    ''' Replaces MsgBox for two style values only, showing a MessageBox titled "Informazioni"; any
    ''' other style skips both cases and the function returns 0, which is not a named MsgBoxResult
    ''' member.
    ''' </summary>
    Function MsgBox(testo As String, stile As MsgBoxStyle) As MsgBoxResult

        Select Case stile
            Case MsgBoxStyle.Information
                Dim res As DialogResult = MessageBox.Show(testo, "Informazioni", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If res = DialogResult.OK Then
                    Return MsgBoxResult.Ok
                Else
                    Return MsgBoxResult.Cancel
                End If

            ' Matches only the exact sum 4 + 64 = 68; YesNo with any other icon goes unmatched.
            Case MsgBoxStyle.YesNo + MsgBoxStyle.Information
                Dim res As DialogResult = MessageBox.Show(testo, "Informazioni", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                Select Case res
                    Case DialogResult.Cancel
                        Return MsgBoxResult.Cancel
                    Case DialogResult.Yes
                        Return MsgBoxResult.Yes
                    ' Any result other than Yes or Cancel, including closing the box, is reported
                    ' as No.
                    Case Else
                        Return MsgBoxResult.No
                End Select
        End Select

    End Function
End Module
End Namespace
