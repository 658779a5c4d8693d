Imports System.IO
Imports System.Net

''' <summary>
''' Update window, opened when no --swap-only is given. The program starts it with one argument
''' "program exe:download url:language" (001's Class_Aggiornamenti_SenzaClickOnce.StartUpdate);
''' it downloads the update zip, unzips it over the program folder through UnZipClass and
''' starts the program again.
''' </summary>
Public Class FRM_MAIN
    Inherits Form

    Private ReadOnly LabelStato As New Label With {.Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly BarraDownload As New ProgressBar With {.Dock = DockStyle.Top}

    Public Sub New()
        Text = "DormeTo Update"
        ClientSize = New Size(420, 70)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(BarraDownload)
        Controls.Add(LabelStato)
    End Sub

    ''' <summary>
    ''' Splits "C:\App\X.exe:https://host/x.zip:1" into exe, url and language. The exe path and
    ''' the url hold colons themselves, so the exe ends at ".exe:" and the language follows the
    ''' last colon.
    ''' </summary>
    Friend Shared Function ParseArgument(arg As String) As String()
        Dim i = arg.IndexOf(".exe:", StringComparison.OrdinalIgnoreCase)
        Dim j = arg.LastIndexOf(":"c)
        If i < 0 OrElse j <= i + 4 Then Throw New ArgumentException("Argument: program.exe:url:language")
        Return {arg.Substring(0, i + 4), arg.Substring(i + 5, j - i - 5), arg.Substring(j + 1)}
    End Function

    Private Async Sub FRM_MAIN_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' The caller passes its argument unquoted, so a path with spaces arrives in pieces.
            Dim parts = ParseArgument(String.Join(" ", Environment.GetCommandLineArgs().Skip(1)))
            Dim zip = Path.Combine(Path.GetTempPath(), Path.GetFileName(New Uri(parts(1)).LocalPath))
            LabelStato.Text = parts(1)
            Using wc As New WebClient()
                AddHandler wc.DownloadProgressChanged, Sub(s, a) BarraDownload.Value = a.ProgressPercentage
                Await wc.DownloadFileTaskAsync(parts(1), zip)
            End Using
            LabelStato.Text = Path.GetDirectoryName(parts(0))
            Call New DeCompression.UnZipClass().UnZip({zip, Path.GetDirectoryName(parts(0)) & Path.DirectorySeparatorChar})
            File.Delete(zip)
            Process.Start(parts(0))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Close()
    End Sub
End Class
