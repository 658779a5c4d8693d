Namespace My

    Partial Friend NotInheritable Class MySettings

        ' The settings' keys are hidden strings (blank here): a blank key reads as unset and is not stored.
        Default Public Overloads Property Item(ByVal propertyName As String) As Object
            Get
                If propertyName = "" Then Return Nothing
                Return MyBase.Item(propertyName)
            End Get
            Set(ByVal value As Object)
                If propertyName <> "" Then MyBase.Item(propertyName) = value
            End Set
        End Property

    End Class

End Namespace
