''' <summary>
''' Tutorial panel over the plan, shown while the ribbon toggle handed to Inizializza is pressed.
''' </summary>
Public Class TutorialArea
    Inherits System.Windows.Forms.UserControl

    Public Enum Stati
        INATTIVO
        ATTIVO
    End Enum

    Friend WithEvents LblTesto As New System.Windows.Forms.Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
    Private WithEvents Pulsante As C1.Win.Ribbon.RibbonToggleButton
    Private _stato As Stati = Stati.ATTIVO

    Public Sub New()
        BorderStyle = BorderStyle.FixedSingle
        BackColor = SystemColors.Info
        Controls.Add(LblTesto)
    End Sub

    Public Property Stato As Stati
        Get
            Return _stato
        End Get
        Set(value As Stati)
            _stato = value
            Visible = (value = Stati.ATTIVO)
        End Set
    End Property

    ''' <summary>lingua is the current language, the one translateControls applies to the panel texts.</summary>
    Public Sub Inizializza(pulsante As C1.Win.Ribbon.RibbonToggleButton, lingua As String)
        Me.Pulsante = pulsante
        Dormeto.Translation.ClassTranslate.Translate().translateControls(Me.Controls)
        Stato = If(pulsante IsNot Nothing AndAlso pulsante.Pressed, Stati.ATTIVO, Stati.INATTIVO)
    End Sub

    Private Sub Pulsante_Click(sender As Object, e As EventArgs) Handles Pulsante.Click
        Stato = If(Pulsante.Pressed, Stati.ATTIVO, Stati.INATTIVO)
    End Sub

End Class
