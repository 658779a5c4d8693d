' Shared helpers used across the application. They store usage timestamps with the VB per-user
' settings functions, open the help file or web pages, parse decimal text, map values onto a
' rainbow colour scale, crop and scale bitmaps, fill and show the splash form, gzip files in place
' and back, log Trace output to a file, and gather thread exceptions for mailing. showSplash and
' CreateTraceListener read the shared Aggiornamenti object, so it must be assigned before either
' runs. ErrorHandler only stores exceptions in ElencoErrori. MandaErroreDormeTo turns one of them
' into a message, and SenEmail sends it over SMTP using credentials read from environment
' variables.
Imports Dormeto.Registration
Imports System.Net
Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports System.Drawing.Imaging

Imports DYNAMIC.ClassRegistrazione

''' <summary>
''' Classe contenente funzioni pubbliche condivise all'interno dell'applicazione.
''' </summary>
Public NotInheritable Class ClassPub

    ''' <summary>
    ''' Startup code must assign this before showSplash or CreateTraceListener run, since both read
    ''' its ProductID.
    ''' </summary>
    Public Shared Aggiornamenti As Class_Aggiornamenti_SenzaClickOnce
    ''' <summary>
    ''' Application, section and key names passed to GetSetting and SaveSetting, which keep their
    ''' values in the current user's registry area for VB programs.
    ''' </summary>
    Const KEY_APP = "Dormeto"
    Const KEY_SEC = "Settings"
    Const KEY_USE_SW_START = "DORMETO_USE_START"
    Const KEY_USE_SW_END = "DORMETO_USE_END"

    ''' <summary>
    ''' The default help path is the startup folder's Help subfolder plus the product name with
    ''' ".exe" removed, so "App.exe" gives "...\Help\App.chm". If this is reassigned to a web
    ''' address, ShowHelp opens it in the shell instead.
    ''' </summary>
    Public Shared HelpFile As String =
        System.Windows.Forms.Application.StartupPath & "\Help\" &
        Application.ProductName.Replace(".exe", "") & ".chm"

    Public Shared BarraNavigazione As New ClassBarraNavigazione

    ''' <summary>
    ''' ErrorHandler fills this list; it is a plain List with no locking.
    ''' </summary>
    Public Shared ElencoErrori As New List(Of System.Threading.ThreadExceptionEventArgs)
    Public Shared FileModificato As Boolean = False

#Region "Seriale del programma in uso"
    Public Shared LicenseNumber As String = ""

#End Region


#Region "Registro di sistema per statistiche"
    Private Shared Function SessionStart() As String
        ' Returns an empty string when the key has never been written.
        Return GetSetting(KEY_APP, KEY_SEC, KEY_USE_SW_START, "")
    End Function
    Private Shared Function SessionEnd() As String
        Return GetSetting(KEY_APP, KEY_SEC, KEY_USE_SW_END, "")
    End Function
    Public Shared Sub RegisterUseEnd()
        ' Overwrites the previous end time with the current local time, written as day/month/year
        ' and 24-hour time.
        SaveSetting(KEY_APP, KEY_SEC, KEY_USE_SW_END, Format(Now, "dd/MM/yyyy HH:mm:ss"))
    End Sub
#End Region


#Region "Apre il file di help"
    Public Shared Sub ShowHelp(ByRef Frm As Form)
        Dim helpPath As String = HelpFile
        ' The prefix test ignores case, so "HTTP..." also goes to the shell. Launch failures are
        ' swallowed without notice.
        If helpPath IsNot Nothing AndAlso helpPath.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
            Try
                Process.Start(New ProcessStartInfo(helpPath) With {.UseShellExecute = True})
            Catch
            End Try
        Else
            ' Any other value is treated as a compiled help file and opened with Frm as its
            ' parent.
            Help.ShowHelp(Frm, helpPath)
        End If
    End Sub
#End Region

#Region "contatti tramite web"
    ''' <summary>
    ''' Visualizza i dati di contatto
    ''' </summary>
    Public Shared Sub ShowContattiWeb()
        Dim url As String = "www.azienda.example/contatti_it.aspx"
        ' UseShellExecute lets the system's default handler open the address. There is no Try
        ' block, so a launch failure reaches the caller.
        Dim psi As New ProcessStartInfo(url)
        psi.UseShellExecute = True
        Process.Start(psi)
    End Sub
    Public Shared Sub ShowGeoApp()
        Dim url As String = "https://apps.apple.com/it/developer/sviluppatore/id0000000000"
        Dim psi As New ProcessStartInfo(url)
        psi.UseShellExecute = True
        Process.Start(psi)
    End Sub

#End Region

#Region "Valutando che Val executes sempre da left, per prendere un numero completo, questa funzione lo fornisce smontando la stringa"
    ''' <summary>
    ''' Per rimontare numeri decimali con cifra dopo la virgola mentre lo split dei valori su una griglia viene fatto 
    ''' sulla virgola troncando il numero
    ''' </summary>
    ''' <param name="value">valore in input da convertire</param>
    ''' <returns>Decimal</returns>
    Public Shared Function Valr(ByVal value As Object) As Double
        Try
            ' A database null becomes 0.
            If value Is DBNull.Value Then
                Valr = 0
            Else
                ' Val reads only a dot as the decimal separator and stops at the first character
                ' it can't use. So "3,5" becomes "3.5" and gives 3.5, "12 kg" gives 12, and "abc"
                ' gives 0.
                Valr = Val(Replace(value, ",", "."))
            End If


        Catch ex As Exception
            ' Any conversion error also yields 0.
            Valr = 0
        End Try
    End Function

    ''' <summary>
    ''' Places value linearly between red_value and blue_value on a 0..1023 scale, then picks a
    ''' colour along red, yellow, green, cyan and blue.
    ''' </summary>
    Public Shared Function MapRainbowColor(ByVal value As Single,
        ByVal red_value As Single, ByVal blue_value As Single) As Color
        ' A value outside the bounds pushes a component below 0 or above 255. FromArgb then raises
        ' an error, which this statement skips, so the function returns the default Color.
        On Error Resume Next
        Dim normalized As Integer

        ' If either bound is zero the result is black, whatever the other bound is.
        If red_value = 0 Or blue_value = 0 Then Return Color.Black

        ' Equal bounds would divide by zero, so the value is pinned to the red end.
        If blue_value - red_value = 0 Then
            normalized = 0
        Else

            ' Normaleze il valore da 0 a 1023.
            Dim dv As Double
            ' With red 10, blue 20 and value 15: 1023*5/10 = 511.5, truncated to 511. That falls
            ' in the second band as 255-255 = 0, which is pure green. A value of 10 gives red and
            ' 20 gives blue.
            dv = 1023 * (value - red_value) / (blue_value - red_value)
            normalized = CInt(Fix(dv))
        End If

        ' Determina gli intervalli da 0 a 255, 256 a 511, 512 a 767, e 768 attraverso 1023.
        ' Con questo cacolo il colore viene miscelato.
        If normalized < 256 Then
            Return (Color.FromArgb(255, normalized, 0))
        ElseIf normalized < 512 Then
            ' Each band subtracts its start so the changing component runs 0..255. For example,
            ' 300 becomes 44, giving (211,255,0).
            normalized -= 256
            Return (Color.FromArgb(255 - normalized, 255, 0))
        ElseIf normalized < 768 Then
            normalized -= 512
            Return (Color.FromArgb(0, 255, normalized))
        Else
            normalized -= 768
            Return (Color.FromArgb(0, 255 - normalized, 255))
        End If

    End Function
    ''' <summary>
    ''' Questa funzioni permette di rtagliare l’immagine prodotta a mano a mano che si salva
    ''' (sono tre le immagini che vengono prodotte dal programma).
    ''' </summary>
    ''' <param name="bmpSource">immagine da ritagliare</param>
    ''' <param name="clip"></param>
    Public Shared Sub ImgClip(ByRef bmpSource As Bitmap, ByVal clip As Rectangle)

        ' create a new Bitmap the size of the portion of the image you want to keep
        Dim bmpDest As New Bitmap(clip.Width, clip.Height, bmpSource.PixelFormat)

        ' set the resolution to match the source
        bmpDest.SetResolution(bmpSource.HorizontalResolution, bmpSource.VerticalResolution)

        ' create a graphics context and clear it
        Dim gDest = Graphics.FromImage(bmpDest)
        ' Clearing to white means any part of clip that lies outside the source stays white rather
        ' than transparent.
        gDest.Clear(Color.White)

        ' draw the portion of the source image we want to keep
        gDest.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gDest.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        gDest.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        gDest.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        ' Copies the clip area at 1:1 scale into the whole destination. Clip (10,10,100,50) yields
        ' a 100×50 bitmap holding source pixels 10..109 across and 10..59 down.
        gDest.DrawImage(bmpSource,
            New Rectangle(0, 0, clip.Width, clip.Height),
            clip, GraphicsUnit.Pixel)

        ' clean up
        gDest.Dispose()
        ' The caller's bitmap is disposed and the ByRef variable is swapped for the crop, so any
        ' other reference to the old bitmap can no longer be used.
        bmpSource.Dispose()

        ' return the result
        bmpSource = bmpDest
        Return

    End Sub

    ''' <summary>
    ''' Permette di ridefinire la dimensione di AutoCad  con lo zoom del 100%, senza zoom con lo zero l’immagine è a grandezza reale.
    ''' </summary>
    Public Shared Function ZoomImage(img As Image,
        ZoomValue As Integer) As Image
        ' Scales by percent: zoom 150 on a 200×100 image gives 300×150, and 100 keeps the size.
        ' CInt rounds halves to even, so 3 px at 50% gives 2. Zoom 0 gives a zero size, which the
        ' Bitmap constructor rejects with an exception.
        Dim newWidth As Integer = CInt(img.Width * ZoomValue / 100.0)
        Dim newHeight As Integer = CInt(img.Height * ZoomValue / 100.0)
        ' The Bitmap constructor performs the resampling to the new size.
        Dim zoomImg As Image = New Bitmap(img, newWidth, newHeight)

        Dim gfx As Graphics = Graphics.FromImage(zoomImg)
        gfx.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gfx.Dispose()

        Return zoomImg
    End Function

#End Region
    Public Shared Sub showSplash(Optional Application_ProductName As String = "")

        FormSplsh.ShowInTaskbar = False
        FormSplsh.TopMost = True
        FormSplsh.StartPosition = FormStartPosition.CenterScreen
        ' The update-number line shows only its caption, with no number after it.
        Dim strInfoPrg As String = "Aggiornamento n°: " & Environment.NewLine
        strInfoPrg += "Versione Programma: " & Application.ProductName & " " & Application.ProductVersion & Environment.NewLine
        FormSplsh.LabelInfoGen.Text = strInfoPrg
        ' A non-empty argument replaces the assembly's product name on the label.
        If Application_ProductName.Length > 0 Then
            FormSplsh.LabelProductName.Text = Application_ProductName
        Else
            FormSplsh.LabelProductName.Text = Application.ProductName
        End If
        ' Throws if Aggiornamenti has not been assigned yet.
        FormSplsh.LabelCodeArt.Text = "Cod: " & Aggiornamenti.ProductID & " - Build: " & Application.ProductVersion
        FormSplsh.LabelVMaior.Text = Application.ProductVersion.Substring(0, 4)

        ' Show does not block, so the caller keeps running while the splash is visible.
        FormSplsh.Show()

    End Sub

    'https://stackoverflow.com/questions/7343465/compression-decompression-string-with-c-sharp
    Public Shared Function CompressFile(ByRef file As String) As Boolean
        ' A missing file returns False without any other action.
        If Not System.IO.File.Exists(file) Then
            Return False
        End If
        Try
            Dim uncompressedName = System.IO.Path.GetFileName(file)
            Dim buffer = System.IO.File.ReadAllBytes(file)
            Dim CompressedBuffer() As Byte = ConvertToByteArray(buffer)
            ' The file is overwritten in place with its gzip form under the same name.
            ' DecompressFile reverses this into a destination path.
            System.IO.File.WriteAllBytes(file, CompressedBuffer)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Shared Function ConvertToByteArray(source As Byte()) As Byte()
        Dim msCompressed As New MemoryStream
        Dim CompressedBuffer() As Byte

        ' Passing True for leaveOpen keeps msCompressed usable after the gzip stream is disposed.
        Dim CompressStream As New GZipStream(msCompressed,
                                          CompressionMode.Compress, True)
        CompressStream.Write(source, 0, source.Length)

        ' Disposing writes the final block and the gzip footer. Reading the memory stream before
        ' this point would give incomplete data.
        CompressStream.Dispose()
        msCompressed.Position = 0
        ReDim CompressedBuffer(CInt(msCompressed.Length) - 1)
        ' Rewinding to position 0 and sizing the buffer from Length copies out exactly the
        ' compressed bytes.
        msCompressed.Read(CompressedBuffer, 0, CompressedBuffer.Length)

        msCompressed.Dispose()
        Return CompressedBuffer
    End Function


    Public Shared Function DecompressFile(ByRef inputFileName As String, ByRef destFileName As String) As Boolean
        Try

            ' The whole input is read into memory first, so destFileName may be the same path as
            ' inputFileName. A read, write or format error, including input that isn't gzip data,
            ' returns False.
            Using source = New MemoryStream(File.ReadAllBytes(inputFileName))
                Using gzStream = New GZipStream(source, CompressionMode.Decompress)
                    Using ms = New MemoryStream()
                        gzStream.CopyTo(ms)
                        File.WriteAllBytes(destFileName, ms.ToArray())
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    Public Shared Sub CreateTraceListener()
        ' Directory.CreateDirectory also succeeds when the folder already exists; the check only
        ' skips that call.
        If Not System.IO.Directory.Exists(
        System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\" &
        Aggiornamenti.ProductID.ToString
                   ) Then
            ' La cartella non esiste, la creo
            System.IO.Directory.CreateDirectory(
                System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) &
                "\" &
                Aggiornamenti.ProductID.ToString)
        End If
        Dim pathFile As String
        pathFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) &
                "\" &
                Aggiornamenti.ProductID.ToString & "\" & Application.ProductName & ".log"
        ' CreateText empties any earlier log. The writer stays open inside the listener, so a
        ' second call in the same process finds the file in use and throws.
        Dim myTextListener As New TextWriterTraceListener(System.IO.File.CreateText(pathFile))
        Trace.Listeners.Add(myTextListener)
    End Sub

    ''' <summary>
    ''' Errors are only collected here; sending them is left to MandaErroreDormeTo.
    ''' </summary>
    Public Shared Sub ErrorHandler(sender As Object, e As System.Threading.ThreadExceptionEventArgs)
        ' The signature matches Application.ThreadException. The arguments are stored for later
        ' reporting and nothing is shown to the user.
        ElencoErrori.Add(e)
        'Close the wait cursor
        Application.UseWaitCursor = False
    End Sub

    Public Shared Function MandaErroreDormeTo(e As System.Threading.ThreadExceptionEventArgs) As Boolean
        ' The sender address is the e-mail from the registration's licence object.
        Dim mittente = ClassRegistrazione.LicenzaGPA_WP.Email
        Dim destinatario = "BugReport Assistenza <support@vendor.example>"
        Dim oggetto = "Errore in programma " & Application.ProductName & " " & Application.ProductVersion
        Dim note = ""
        ' The body holds the exception message, a blank line, the stack trace, a blank line, then
        ' the empty note.
        Dim corpo = e.Exception.Message & Environment.NewLine & Environment.NewLine & e.Exception.StackTrace & Environment.NewLine & Environment.NewLine & note
        ' Passes an empty file name, so no attachment is added, and returns whatever SenEmail
        ' returns.
        Return SenEmail(mittente, destinatario, oggetto, corpo, "")
    End Function

    ''' <summary>
    ''' Returns True only when Send completes. Missing credentials and any exception both give
    ''' False, and no error detail is kept.
    ''' </summary>
    Public Shared Function SenEmail(mailFrom As String, mailTo As String, mailSubject As String, mailBody As String, FileName As String) As Boolean
        Dim Username As String = System.Environment.GetEnvironmentVariable("UserNameMail")
        Dim psw As String = System.Environment.GetEnvironmentVariable("UserPasswordMail")
        ' When the environment variables are absent, the host and port fall back to built-in
        ' defaults (port 587), and the blind-copy address becomes empty.
        Dim Host As String = If(System.Environment.GetEnvironmentVariable("UserSmtpMail"), "smtp.posta.example")
        Dim Porta As String = If(System.Environment.GetEnvironmentVariable("UserPortaMail"), "587")
        Dim MailAdminDormeTo As String = If(System.Environment.GetEnvironmentVariable("UserAdminDormeTo"), "")

        ' Without both a user name and a password, no connection is attempted.
        If String.IsNullOrEmpty(Username) OrElse String.IsNullOrEmpty(psw) Then

            Return False
        End If

        Try

            Using client As New System.Net.Mail.SmtpClient
            Dim message As New System.Net.Mail.MailMessage
            Try

            client.Credentials = New System.Net.NetworkCredential(Username, psw)
            ' The string is converted to the Integer port implicitly. A non-numeric value throws,
            ' which ends in False.
            client.Port = Porta
            client.Host = Host
            client.EnableSsl = True
            client.Timeout = 60000

            message = New System.Net.Mail.MailMessage
            message.From = New System.Net.Mail.MailAddress(mailFrom)
            message.[To].Add(mailTo)

            ' A blind copy is added only when that variable is non-empty.
            If Not String.IsNullOrEmpty(MailAdminDormeTo) Then
                message.Bcc.Add(MailAdminDormeTo)
            End If
            message.Subject = mailSubject
            message.Body = mailBody
            ' An empty FileName means no attachment; a FileName of Nothing throws here and returns
            ' False.
            If FileName.Length > 0 Then
                message.Attachments.Add(New System.Net.Mail.Attachment(FileName))
            End If
            client.Send(message)
            Finally
                ' The message is disposed even when Send fails, and the Using block disposes the
                ' client.
                message.Dispose()
            End Try
            End Using

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

End Class
