Public Class Form_Mappa
    Public Zona As String
    Public Lat As String
    Public Longit As String
    Public StringaConnessione As String
    ''' <summary>
    ''' Chooses what happens when the form is first shown: 0 does nothing, 1 navigates to
    ''' StringaConnessione, and 2 navigates to the zone text.
    ''' </summary>
    Private ricercaAllAvvio As Int16 = 0

    Public Sub New(zona As String, latlong As String, stringaConnessione As String)
        ' This call is required by the designer.
        InitializeComponent()
        Module_Wrapper.Translate_TranslateForm(Me)
        Me.Zona = zona
        TextZona.Text = zona
        ' Null becomes empty, so "45.1;9.2" and "45.1, 9.2" both end as "45.1|9.2"; a comma
        ' without a following space is not converted.
        latlong = If(latlong, "").Replace(";", "|").Replace(", ", "|") ' stored "lat;long" and Form_ProvaContinuo's "lat, long"
        If String.IsNullOrWhiteSpace(latlong) OrElse
                latlong.Contains("|") = False Then
            ' Any input still lacking the separator falls back to these default coordinates.
            latlong = "37.5|15"
        End If
        ' Only the first two pieces are used; any further pieces are ignored.
        Dim vettLatLong() As String = latlong.Split("|")
        Me.Lat = vettLatLong(0)
        Me.Longit = vettLatLong(1)
        TextWGS84Lat.Text = Me.Lat
        TextWGS84Long.Text = Me.Longit
        Me.StringaConnessione = stringaConnessione
        Me.ricercaAllAvvio = 1
    End Sub

    Public Sub New(latlong As String)

        ' "(45.1, 9.2)" becomes "45.1, 9.2" for both zone and coordinates, so Lat is "45.1" and
        ' Longit is "9.2". The empty connection string means only zone navigation can run.
        Me.New(latlong.Replace("(", "").Replace(")", ""), latlong.Replace("(", "").Replace(")", ""), "")
        ' Overrides the mode 1 set by the chained constructor.
        Me.ricercaAllAvvio = 2
    End Sub

    Private Sub MostraInMappa()
        ' A blank connection string skips navigation, and navigation errors are swallowed without
        ' notice.
        If Not String.IsNullOrWhiteSpace(Me.StringaConnessione) Then
            Try
                Me.WebBrowser1.Navigate(Me.StringaConnessione, True, Nothing, False)
            Catch ex As Exception
            End Try
        End If

    End Sub
    Private Sub PushButtonIndividuaZona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PushButtonIndividuaZona.Click
        Dim valore As String

        valore = 17
        TextZona.Text = Trim(TextZona.Text)
        If String.IsNullOrWhiteSpace(TextZona.Text) Then
            TextZona.Text = "Foro Italico"

        End If

        Try
            ' Unlike MostraInMappa, a failure here is reported to the user.
            Me.WebBrowser1.Navigate(Me.TextZona.Text, True, Nothing, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub bOk_Click(sender As Object, e As EventArgs) Handles bOk.Click
        ' The caller reads these public fields back after the dialog returns OK.
        Me.Zona = Me.TextZona.Text
        Me.Lat = Me.TextWGS84Lat.Text
        Me.Longit = Me.TextWGS84Long.Text
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Command2_Click(sender As Object, e As EventArgs) Handles Command2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ControlWebBrowser1_InfoCoordinate(sender As Object, e As Dormeto.WebBrowser.GSControlWebBrowser.EventCoord) Handles WebBrowser1.InfoCoordinate
        ' Coordinates reported by the map control overwrite whatever the user typed.
        Me.TextWGS84Lat.Text = Module_ValR.ValR(e.latitudine).ToString()
        Me.TextWGS84Long.Text = Module_ValR.ValR(e.longitudine).ToString()

    End Sub

    Private Sub DoubleClick(sender As Object, e As MouseEventArgs) Handles Label4.MouseDoubleClick

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click

    End Sub

    Private Sub Form_Mappa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Int16 converts implicitly to Boolean here, so mode 0 skips the Select.
        If ricercaAllAvvio Then
            Select Case ricercaAllAvvio
                Case 1
                    MostraInMappa()
                Case 2
                    PushButtonIndividuaZona_Click(Me, EventArgs.Empty)
                Case Else
                    ' Do Nothing
            End Select
        End If
    End Sub

End Class
