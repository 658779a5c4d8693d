Imports C1.Win.Command

''' <summary>
''' Members of the translation service, as ClassTranslate implements them.
''' </summary>
Public Interface ITranslate
    Sub Init(ByVal productID As Integer, ByVal BasePath As String, Optional ByVal sep As String = ";", Optional ByVal replaceNewLine As Boolean = False)
    Sub ClearRegistryInfo(ByVal productID As Integer)
    Function Lr(ByVal ID As Integer, Optional ByVal [Default] As String = "") As String
    Function LrMi(ByVal mx As ToolStripMenuItem) As String
    Sub translateForm(ByVal frm As Form)
    Sub translateContextMenu(ByVal cMenu As C1ContextMenu)
    Sub translateContextMenu(ByVal cMenu As ContextMenuStrip)
    Sub showFormSelectLanguage()
    ReadOnly Property getLanguages() As String()
    Property CurrentLanguage() As String
    Property DebugMode() As Boolean
    Property CheckTranslate() As Boolean
    Property CheckID() As Boolean
    Event changed(ByVal sender As Object, ByVal e As TranslateEventArgs)
End Interface
