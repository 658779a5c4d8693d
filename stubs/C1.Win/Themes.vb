' Stand-in for the ComponentOne C1.Win.Themes library: the theme controller. A theme is only looks, so setting one changes nothing.
Namespace C1.Win.Themes

    Public Class C1ThemeController
        Inherits Component
        Implements ISupportInitialize

        Public Sub SetTheme(target As Object, theme As String)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
