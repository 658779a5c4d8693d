Option Explicit On


Partial Public Class FormLng
    Inherits Form

    Public ReadOnly Selected As Integer
    ''' <summary>
    ''' First Value Semaphore
    ''' </summary>
    ''' <remarks></remarks>
    Dim LabelProvaValue As String
    ''' <summary>
    ''' Secondo Value Semaphore
    ''' </summary>
    ''' <remarks></remarks>
    Dim LabelProvaValueNot As String

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        '
        ' Lanciata quando si Preme il pulsante Ok
        '

        ' With DropDownList style, Text is always one of the listed languages.
        ClassTranslate.Translate().CurrentLanguage = LanguageComboBox.Text

        Me.Close()

    End Sub

    Private Sub FormLng_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        '
        ' Lanciata quando si carica il FORM 
        '
        Dim Lng() As String
        Dim PosSelected As Integer = 0
        Dim LangCurrent As String

        ' Both values must be set before SelectedIndex is assigned below, because that raises
        ' TextChanged and DeterminoLabel reads them.
        LabelProvaValue = "lbl_ch_versus_tool"          'Riempe il primo valore dellla Label da modificare in relazione a ciò che scrive nella ComboBox
        LabelProvaValueNot = "lbl_ch_versus_not_tool"   'Riempe il secondo valore dellla Label da modificare in relazione a ciò che scrive nella ComboBox

        Lng = ClassTranslate.Translate().getLanguages                                   'Prende dalla classe Translate le lingue
        LanguageComboBox.Items.Clear()
        LangCurrent = ClassTranslate.Translate().CurrentLanguage                        ' Legge la lingua attuale

        For i As Integer = 0 To UBound(Lng)
            ' The last match wins if a language is listed twice; with no match the first language
            ' stays selected.
            If LangCurrent = Lng(i) Then PosSelected = i                                ' Verifica qual'è la lingua selezionata tra le lingue disponibili
            LanguageComboBox.Items.Add(Lng(i))                                          ' Aggiungi le lingue trovate al combobox
        Next

        If PosSelected = 0 Then PosSelected = 0                                         ' Se posselected è 0 non è stato trovato il linguaggio tra quelli disponibili
        ' An empty language list makes this assignment throw.
        LanguageComboBox.SelectedIndex = PosSelected                                    ' Seleziona la lingua backup tra quelle trovate nel combobox
        DeterminoLabel()
    End Sub

    ''' <summary>
    ''' Only the exact, case-sensitive text "Tools" picks the first value.
    ''' </summary>
    Private Sub DeterminoLabel()
        '
        ' Allinea i due testi in relazione al valore di IN e OUT della Ref
        '
        If LanguageComboBox.Text = "Tools" Then
            LabelCurrentLang.Text = LabelProvaValue
        Else
            LabelCurrentLang.Text = LabelProvaValueNot
        End If

    End Sub

    ''' <summary>
    ''' Also runs on the selection made in FormLng_Load.
    ''' </summary>
    Private Sub LanguageComboBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LanguageComboBox.TextChanged
        DeterminoLabel()
    End Sub

    Private Sub LabelCurrentLang_Click(sender As Object, e As EventArgs) Handles LabelCurrentLang.Click

    End Sub
End Class
