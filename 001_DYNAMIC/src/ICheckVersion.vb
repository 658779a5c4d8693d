''' <summary>
''' The update check as Class_Aggiornamenti_SenzaClickOnce and MDIFORM1 hold it; ClassCheckVersion
''' implements it.
''' </summary>
Public Interface ICheckVersion
    Delegate Sub CompleteHandler(ByVal sender As Object, ByVal e As CheckVersionEventArgs)
    Event complete As CompleteHandler
    Sub CheckUpdates()
    Sub CheckAsyncUpdates()
    ReadOnly Property IsInizialized() As Boolean
End Interface
