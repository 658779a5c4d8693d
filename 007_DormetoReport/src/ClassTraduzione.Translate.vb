Partial Public Class ClassTraduzione

    ''' <summary>String Tags: a number is looked up as an ID, any other key keeps defaultText.</summary>
    Public Shared Function lr(ByVal Tag As String, Optional defaultText As String = "") As String
        Dim id As Integer
        If Integer.TryParse(Tag, id) Then Return lr(id, defaultText)
        Return defaultText
    End Function

    ''' <summary>Sets the Text of a control, ribbon element, command link or menu item from its Tag; the current Text is the fallback.</summary>
    Public Shared Sub translateCore(ByVal item As Object)
        Dim props() As Reflection.PropertyInfo = item.GetType().GetProperties()
        Dim tag As Reflection.PropertyInfo = props.FirstOrDefault(Function(p) p.Name = "Tag")
        Dim testo As Reflection.PropertyInfo = props.FirstOrDefault(Function(p) p.Name = "Text" AndAlso p.PropertyType Is GetType(String))
        If tag Is Nothing OrElse testo Is Nothing OrElse Not testo.CanWrite Then Exit Sub
        Dim valore As Object = tag.GetValue(item, Nothing)
        If valore Is Nothing Then Exit Sub
        testo.SetValue(item, lr(valore.ToString(), CStr(testo.GetValue(item, Nothing))), Nothing)
    End Sub

End Class
