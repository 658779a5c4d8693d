Imports System.Drawing.Drawing2D


Public Class Form_Settings

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        For Each ctrl As Control In New Control() {Me, Label1, Label2, Label3, Label4, Label5}
            ctrl.Text = lr(ctrl.Tag, ctrl.Text)
        Next


        'TR=107-Spessore linea
        'TR=108-Colore linea
        'TR=109-Colore sfondo
        'TR=110-Trasparenza
        'TR=112-Opzioni
        'TR=114-Ok
        'TR=115-Annulla

        ' spessore linea
        CB_SpessoreLinea.Items.Clear()
        'possiamo scegliere spessore liena da 1 a 10
        For i = 1 To 10
            ' Items are strings, so the Integer stored value is matched as text; with DropDownList
            ' a width outside 1 to 10 selects nothing.
            CB_SpessoreLinea.Items.Add(i.ToString)
        Next

        'trasparenza
        CB_Trasparenza.Items.Clear()
        'possiamo scegliere trasparenza da 0 a 100 a passi di 10
        For i = 0 To 100 Step 10
            CB_Trasparenza.Items.Add(i.ToString)
        Next

        'setta il combo
        CB_SpessoreLinea.Text = lineWidth

        'setta la label con font
        TB_FontInfo.Tag = New Font(textFontName, textFontHeight)
        ' The Tag holds the Font itself; B_Ok_Click reads name and size back from it, so it must
        ' stay a Font.
        TB_FontInfo.Text = FormattaFont(TB_FontInfo.Tag)

        B_ColoreLinea.BackColor = lineColor
        B_ColoreSfondo.BackColor = fillColor

        ' Only multiples of 10 from 0 to 100 match an item, e.g. 40 selects "40" but 45 leaves the
        ' box blank.
        CB_Trasparenza.Text = transparency


    End Sub

    Private Sub B_Cancel_Click(sender As Object, e As EventArgs) Handles B_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub


    Private Sub B_Ok_Click(sender As Object, e As EventArgs) Handles B_Ok.Click

        'spessore disegna linea
        lineWidth = valR(CB_SpessoreLinea.Text)
        ' label font
        textFontName = CType(TB_FontInfo.Tag, Font).Name
        textFontHeight = CType(TB_FontInfo.Tag, Font).Size
        'colore linea 
        lineColor = B_ColoreLinea.BackColor
        'colore sfino
        fillColor = B_ColoreSfondo.BackColor
        'trasparenza
        transparency = valR(CB_Trasparenza.Text)

        ' Cancel writes nothing, so the shared values change only here.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub CambiaColore(sender As Object, e As EventArgs) Handles B_ColoreLinea.Click,
                                                                       B_ColoreSfondo.Click

        Using selectColor As New ColorDialog
            selectColor.Color = CType(sender, Button).BackColor
            If selectColor.ShowDialog = DialogResult.OK Then
                ' The button colour is the value read on OK.
                CType(sender, Button).BackColor = selectColor.Color
            End If
        End Using
    End Sub

    Private Sub B_SelectFont_Click(sender As Object, e As EventArgs) Handles B_SelectFont.Click

        Using selectFont As New FontDialog
            selectFont.Font = CType(TB_FontInfo.Tag, Font)
            If selectFont.ShowDialog = DialogResult.OK Then
                'adesso dobbiamo... aggiornare tb e tag
                TB_FontInfo.Tag = selectFont.Font
                TB_FontInfo.Text = Me.FormattaFont(selectFont.Font)
            End If
        End Using

    End Sub

    Private Function FormattaFont(ByVal f As Font) As String
        Return String.Format("{0}; {1}pt", f.Name, f.Size)
    End Function


End Class

''' <summary>
''' The fields stay zero or Nothing until ResetOpzioniDisegno runs.
''' </summary>
Module Module_Dati

    Public lineWidth As Integer
    Public textFontName As String
    Public textFontHeight As Single
    Public lineColor As System.Drawing.Color
    Public fillColor As System.Drawing.Color
    Public transparency As Integer

    Public Sub ResetOpzioniDisegno()

        ' potremmo fare una classe con diverse procedure di test
        'settiamo le prprieta DEFAULT
        lineWidth = 1
        textFontName = "Segoe UI"
        ' Read as points by New Font(name, size) in the dialog.
        textFontHeight = 9
        lineColor = System.Drawing.Color.Black
        fillColor = System.Drawing.Color.Red
        transparency = 40

    End Sub
End Module
