' Asks the user to choose a fill type, kept in the shared _result field that callers read through
' Result. Load resets it to Cancel and docks the label and both buttons. Each button stores Color
' or Texture and then closes the form, so closing it any other way leaves Cancel.
Option Explicit On

Imports Dormeto
Public Class Form_Riempimento


    Public Enum RiempimentoResults
        Cancel = 0
        Color = 1
        Texture = 2
    End Enum

    Private _result As RiempimentoResults
    Public Property Result() As RiempimentoResults
        Get
            Return _result
        End Get
        Set(ByVal value As RiempimentoResults)
            _result = value
        End Set
    End Property

    Private Sub Form_Riempimento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Resetting on every load stops a reopened form from keeping the previous choice.
        _result = RiempimentoResults.Cancel
        Me.Label1.Dock = DockStyle.Fill
        Me.B_Color.Dock = DockStyle.Fill
        Me.B_File.Dock = DockStyle.Fill
        Me.Label1.Text = "Tipo di Riempimento"
    End Sub

    Private Sub B_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_File.Click
        _result = RiempimentoResults.Texture
        Me.Close()
    End Sub

    Private Sub B_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Color.Click
        _result = RiempimentoResults.Color
        Me.Close()
    End Sub
End Class
