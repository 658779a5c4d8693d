Imports System.Windows.Forms
' Runs a call that may show message boxes, closes each one as it appears and returns how many there were
' (forms already open before the call, from other tests, are left alone).
Friend Module Dialogs
    Function Count(act As Action) As Integer
        Dim n = 0
        Dim before = Application.OpenForms.Cast(Of Form).ToList()
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Except(before).ToList()
                                   n += 1 : f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return n
    End Function
End Module
