Imports System.Drawing.Printing
Imports TXTextControl
Imports TXTextControl.DocumentServer

#Enable Warning IDE1006 ' Stili di denominazione
Partial Friend Class FormOutput

    Inherits C1.Win.Ribbon.C1RibbonForm

    ''' <summary>
    ''' Friend, so any code in the same assembly can read or set it; it starts at 0.
    ''' </summary>
    Friend FieldID As Integer = 0

    ''' <summary>
    ''' The form's controls exist only after InitializeComponent returns, so any setup that
    ''' touches them has to come after this call.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        AddHandler SplitContainer1.Panel1.Paint, AddressOf Panel1_Paint

    End Sub

#Region " Dichiarazioni "

    ''' <summary>
    ''' Starts at 1, unlike FieldID, which starts at 0.
    ''' </summary>
    Friend _TableID As Integer = 1
    ''' <summary>
    ''' All four page margins start at the same value of 2, so a new page has equal margins on
    ''' every side until one is changed.
    ''' </summary>
    Private MargSup As Single = 2
    Private MargInf As Single = 2
    Private MargSin As Single = 2
    Private MargDes As Single = 2

    ''' <summary>
    ''' Paragraph indents and spacing before and after all start at zero, so no extra offset
    ''' applies until one is set.
    ''' </summary>
    Private RientroSinistra As Single = 0
    Private RientroDestra As Single = 0
    Private SpaziaturaPrima As Single = 0
    Private SpaziaturaDopo As Single = 0
    Friend _fileAperto As String = ""

#End Region

End Class
