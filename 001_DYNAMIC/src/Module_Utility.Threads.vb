Partial Module Module_Utility

    ''' <summary>
    ''' Wires ExecuteRibbon to the Click of every button of the list, going down into toolbars,
    ''' split buttons and menus. Only exact types match; other items (combo, colour picker) keep
    ''' their own handlers.
    ''' </summary>
    Private Sub AddItemHandler(ByRef Items As C1.Win.Ribbon.RibbonItemCollection, ByVal ExecuteRibbon As EventHandler)
        For Each item As C1.Win.Ribbon.RibbonItem In Items
            Select Case item.GetType()
                Case GetType(C1.Win.Ribbon.RibbonButton), GetType(C1.Win.Ribbon.RibbonToggleButton), GetType(C1.Win.Ribbon.RibbonCheckBox)
                    AddHandler item.Click, ExecuteRibbon
                Case GetType(C1.Win.Ribbon.RibbonToolBar)
                    AddItemHandler(CType(item, C1.Win.Ribbon.RibbonToolBar).Items, ExecuteRibbon)
                Case GetType(C1.Win.Ribbon.RibbonSplitButton)
                    AddHandler item.Click, ExecuteRibbon
                    AddItemHandler(CType(item, C1.Win.Ribbon.RibbonSplitButton).Items, ExecuteRibbon)
                Case GetType(C1.Win.Ribbon.RibbonMenu)
                    AddItemHandler(CType(item, C1.Win.Ribbon.RibbonMenu).Items, ExecuteRibbon)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Starts the main window's background thread: while SaveAutomatic is on, every SaveEvery
    ''' minutes (at least one) a changed drawing is copied to the temporary undo files.
    ''' </summary>
    Public Sub InitThread(ByVal mdi As MDIFORM1, ByVal disegno As FRM_DISEGNO)
        Dim t As New System.Threading.Thread(
            Sub()
                Do
                    System.Threading.Thread.Sleep(60000 * Math.Max(1, CInt(mdi.SaveEvery)))
                    If SaveAutomatic AndAlso FileChanged AndAlso disegno.IsHandleCreated Then
                        disegno.BeginInvoke(New MethodInvoker(Sub() Put_FileTemp(mdi.File1)))
                    End If
                Loop
            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

End Module
