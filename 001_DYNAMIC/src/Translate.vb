''' <summary>
''' Nested classes hold one shared current-language code, set from a hidden string.
''' </summary>
Public Class Traduzione

  Public Class ClassTranslate
    Public Class Translate

      Public Shared CurrentLanguage As String = ax.ir(46407)

    End Class
  End Class

End Class
