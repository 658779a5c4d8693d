Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit
Imports Dormeto.WebBrowser

Public Class SettingsTests
    Public Sub New()
        CaricaResources()
        ResetOpzioniDisegno()
    End Sub

    <Fact>
    Public Sub Ok_AppliesTheChosenOptions()
        Using f As New Form_Settings()
            f.Show()
            Assert.Equal({"1", "40"}, {f.CB_SpessoreLinea.Text, f.CB_Trasparenza.Text})
            f.CB_SpessoreLinea.Text = "5" : f.CB_Trasparenza.Text = "70"
            f.B_ColoreLinea.BackColor = Color.Blue : f.B_ColoreSfondo.BackColor = Color.Green
            f.TB_FontInfo.Tag = New Font(FontFamily.GenericSerif, 12)
            f.B_Ok.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal({5, 70}, {lineWidth, transparency})
        Assert.Equal({Color.Blue, Color.Green}, {lineColor, fillColor})
        Assert.Equal(FontFamily.GenericSerif.Name, textFontName) : Assert.Equal(12, textFontHeight)
    End Sub

    <Fact>
    Public Sub Cancel_ChangesNothing()
        Using f As New Form_Settings()
            f.Show()
            f.CB_SpessoreLinea.Text = "5" : f.B_ColoreLinea.BackColor = Color.Blue
            f.B_Cancel.PerformClick()
            Assert.Equal(DialogResult.Cancel, f.DialogResult)
        End Using
        Assert.Equal(1, lineWidth) : Assert.Equal(Color.Black, lineColor)
    End Sub

    ' Labels take the selected language's text by their Tag id; an unknown id keeps the default.
    <Fact>
    Public Sub Labels_FollowTheSelectedLanguage()
        _selectedLanguage = Elanguage.EN
        Try
            Using f As New Form_Settings()
                Assert.Equal({"Options", "Line thick", "Transparency"}, {f.Text, f.Label1.Text, f.Label5.Text})
            End Using
            Assert.Equal("dflt", lr(999, "dflt"))
        Finally
            _selectedLanguage = Elanguage.IT
        End Try
    End Sub
End Class
