' Declares the form's two context menus and command control, and marks the print report closed
' once the form has closed.
Imports C1.Win.Command
Imports C1.Win.Ribbon

Partial Class FormOutput
    Inherits C1.Win.Ribbon.C1RibbonForm

    Private WithEvents C1ContextMenu1 As C1.Win.Command.C1ContextMenu
    Private WithEvents C1ContextMenu2 As C1.Win.Command.C1ContextMenu
    Private WithEvents C1Command1 As C1.Win.Command.C1CommandControl

    ''' <summary>
    ''' Handles FormClosed, which fires only after closing can no longer be cancelled.
    ''' </summary>
    Private Sub FormOutput_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ClassPrintReport.IsClosed = True
    End Sub
End Class
