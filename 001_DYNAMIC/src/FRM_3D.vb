''' <summary>
''' A form class whose Load handler does nothing when the form opens.
''' </summary>
Public Class FRM_3D

    Private Sub FRM_3D_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
