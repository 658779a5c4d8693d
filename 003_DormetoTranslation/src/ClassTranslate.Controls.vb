Imports C1.Win.Command

Partial Public Class ClassTranslate

    ''' <summary>
    ''' Text of an ID, or the default when the file has none (the form 001 calls).
    ''' </summary>
    Public Function Lr(ByVal ID As Integer, Optional ByVal [Default] As String = "") As String
        Return GetText(ID, [Default])
    End Function

    ''' <summary>
    ''' Translates controls whose Tag holds a text ID (as translateForm reads the form's), their
    ''' menus and their children; a text the file lacks stays as it is.
    ''' </summary>
    Public Sub translateControls(ByVal ctrls As Control.ControlCollection)
        For Each ctl As Control In ctrls
            If TypeOf ctl.Tag Is String AndAlso Val(ctl.Tag) > 0 Then ctl.Text = GetText(CInt(Val(ctl.Tag)), ctl.Text)
            If TypeOf ctl Is ToolStrip Then
                For Each item As ToolStripItem In CType(ctl, ToolStrip).Items
                    TranslateMenuItem(item)
                Next
            End If
            If ctl.ContextMenuStrip IsNot Nothing Then translateContextMenu(ctl.ContextMenuStrip)
            translateControls(ctl.Controls)
        Next
    End Sub

    ''' <summary>
    ''' Translates a menu item and its submenu.
    ''' </summary>
    Private Sub TranslateMenuItem(ByVal item As ToolStripItem)
        Dim mi = TryCast(item, ToolStripMenuItem)
        If mi Is Nothing Then Exit Sub
        mi.Text = GetMenuItemText(mi)
        For Each subItem As ToolStripItem In mi.DropDownItems
            TranslateMenuItem(subItem)
        Next
    End Sub

    ''' <summary>
    ''' Translates a C1 menu link whose command Text holds a text ID, and its submenu.
    ''' </summary>
    Private Sub TranslateMenuItem(ByVal link As C1CommandLink)
        Dim cmd As C1Command = link.Command
        If cmd Is Nothing Then Exit Sub
        If Val(cmd.Text) > 0 Then cmd.Text = GetText(CInt(Val(cmd.Text)), cmd.Text)
        If TypeOf cmd Is C1CommandMenu Then
            For Each subLink As C1CommandLink In CType(cmd, C1CommandMenu).CommandLinks
                TranslateMenuItem(subLink)
            Next
        End If
    End Sub
End Class
