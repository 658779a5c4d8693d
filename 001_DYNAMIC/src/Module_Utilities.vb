' Gathers shared helpers for a Windows Forms drawing front end. It loads images without holding
' the file open, copies a bitmap to the clipboard, shows a short tray balloon, turns radians into
' degrees and lets the user switch the interface language. HorJustify and VerJustify emulate text
' alignment by moving a text's insert point in place, using width and height measured by that
' text's CAD object. Each call moves the point again, so a given alignment should be applied only
' once per text. Horizontal and vertical alignment can be combined because they act on the same
' point.
Imports System.IO
Imports Dormeto.Translation
Imports Dormeto.xDirectCad.DormeToCad
Imports Dormeto.xDirectCad.DormeToCad.Objects

Module Module_Utilities

    ''' <summary>
    ''' The caller receives a new Bitmap typed as Image and owns it, so the caller is responsible
    ''' for disposing it.
    ''' </summary>
    Function LoadImageNoLock(ByVal path As String) As Drawing.Image
        ' Read the file into a byte array.
        ' Create a MemoryStream from it and instantiate a Bitmap from the stream.
        Dim img As Drawing.Image
        Using ms As New MemoryStream(File.ReadAllBytes(path))
            img = New Bitmap(ms)
        End Using
        Return img
    End Function

    Public Sub SafeSetImageToClipboard(bmp As Bitmap)
        ' Clear runs first, so if SetImage throws, the clipboard can be left empty and the caller
        ' is not told.
        Try
            Clipboard.Clear()
            Clipboard.SetImage(bmp)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Notify(ByVal title As String, ByVal nIco As Icon, ByVal message As String)
        ' The tray icon is disposed once its balloon is closed or clicked.
        Dim notice As NotifyIcon = New NotifyIcon()
        ' Each lambda captures this method's own NotifyIcon, so closing or clicking the balloon
        ' disposes exactly the icon that showed it.
        AddHandler notice.BalloonTipClosed, Sub(s, e) notice.Dispose()
        AddHandler notice.BalloonTipClicked, Sub(s, e) notice.Dispose()
            notice.Icon = nIco
            notice.Visible = True
            notice.BalloonTipTitle = title
            notice.BalloonTipText = message
            notice.BalloonTipIcon = ToolTipIcon.Info
            notice.Text = title
            ' The 2000 ms value is only a display timeout hint, and the balloon can stay up longer
            ' or shorter.
            notice.ShowBalloonTip(2000)
    End Sub

    ''' <summary>
    ''' Shifts the insert point back along the text direction by half the text width for centre or
    ''' the full width for right. Any other value, such as left, leaves the point unchanged. For
    ''' example, at angle 0 with width 40 and x 100, centre gives x 80 and right gives x 60.
    ''' </summary>
    Public Sub HorJustify(ByRef t As GCadText, val As Class_VD.VdConstHorJust)

        Select Case val

            Case Class_VD.VdConstHorJust.VdTextHorCenter
                If t.Angle = 0 Then
                    t.InsertPoint.x = t.InsertPoint.x - t.CAD.TextWidth(t.Text, t.Height) * 0.5
                ElseIf t.CAD.InvertOrigin AndAlso t.Angle = -90 Then
                    t.InsertPoint.y = t.InsertPoint.y + t.CAD.TextWidth(t.Text, t.Height) * 0.5
                ElseIf Not t.CAD.InvertOrigin AndAlso t.Angle = 90 Then
                    t.InsertPoint.y = t.InsertPoint.y - t.CAD.TextWidth(t.Text, t.Height) * 0.5
                Else
                    ' For any other angle, in degrees, the offset is split along cos and sin of
                    ' the text direction.
                    t.InsertPoint.x = t.InsertPoint.x - t.CAD.TextWidth(t.Text, t.Height) * 0.5 * Math.Cos(t.Angle * Math.PI / 180)
                    t.InsertPoint.y = t.InsertPoint.y - t.CAD.TextWidth(t.Text, t.Height) * 0.5 * Math.Sin(t.Angle * Math.PI / 180)
                End If

            Case Class_VD.VdConstHorJust.VdTextHorRight
                If t.Angle = 0 Then
                    t.InsertPoint.x = t.InsertPoint.x - t.CAD.TextWidth(t.Text, t.Height)
                ElseIf t.CAD.InvertOrigin AndAlso t.Angle = -90 Then
                    t.InsertPoint.y = t.InsertPoint.y + t.CAD.TextWidth(t.Text, t.Height)
                ElseIf Not t.CAD.InvertOrigin AndAlso t.Angle = 90 Then
                    t.InsertPoint.y = t.InsertPoint.y - t.CAD.TextWidth(t.Text, t.Height)
                Else
                    t.InsertPoint.x = t.InsertPoint.x - t.CAD.TextWidth(t.Text, t.Height) * Math.Cos(t.Angle * Math.PI / 180)
                    t.InsertPoint.y = t.InsertPoint.y - t.CAD.TextWidth(t.Text, t.Height) * Math.Sin(t.Angle * Math.PI / 180)
                End If
            Case Else

        End Select



    End Sub
    ''' <summary>
    ''' Only bottom alignment is handled, and it lowers the point by the measured text height. Under
    ''' an inverted origin with -90 text, the text height lies along x instead of y.
    ''' </summary>
    Public Sub VerJustify(ByRef t As GCadText, ByVal val As Class_VD.VdConstVerJust)

        Select Case val

            Case Class_VD.VdConstVerJust.VdTextVerBottom
                If t.CAD.InvertOrigin AndAlso t.Angle = -90 Then
                    t.InsertPoint.x = t.InsertPoint.x - t.CAD.TextHeight(t.Text, t.Height)
                Else
                    t.InsertPoint.y = t.InsertPoint.y - t.CAD.TextHeight(t.Text, t.Height)
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Returns the unrotated width and height measured by the CAD object, whatever the text angle.
    ''' </summary>
    Public Function TextBox(ByRef t As GCadText) As SizeF
        Return New SizeF(t.CAD.TextWidth(t.Text, t.Height), t.CAD.TextHeight(t.Text, t.Height))
    End Function

    Public Sub Deleted(ByRef t As GCadText, ByVal val As Boolean)
    End Sub

    Public Sub Dispose(ByRef t As GCadLine)
    End Sub
    Public Sub Dispose(ByRef t As GCadText)
    End Sub
    ''' <summary>
    ''' Converts radians to degrees and negates the result under an inverted origin. For example,
    ''' π/2 gives 90, or -90 when the origin is inverted. n is not modified despite being passed
    ''' ByRef.
    ''' </summary>
    Public Function ToDegree(ByRef n As Double, ByVal cad As DirectCAD) As Double
        If cad.InvertOrigin Then
            Return -n / Math.PI * 180
        Else
            Return n / Math.PI * 180
        End If
    End Function
    ''' <summary>
    ''' Nothing happens unless the selector dialog actually changes the language. When it does, the
    ''' restart prompt is worded for the new language, and Yes restarts the whole application.
    ''' </summary>
    Public Sub CambiaLingua(ByRef holder As Form, ByVal softwareName As String)

        Dim old As String = ClassTranslate.Translate().CurrentLanguage
        ClassTranslate.Translate().showFormSelectLanguage()
        If ClassTranslate.Translate().CurrentLanguage <> old Then

            Dim askRestart As String
            ' The new language code picks the prefix and suffix that wrap softwareName, and any
            ' unlisted language falls back to the default wording.
            Select Case ClassTranslate.Translate().CurrentLanguage
                Case ax.ir(64199)
                    askRestart = ax.ir(65367) & softwareName & ax.ir(65478)
                Case ax.ir(64194)
                    askRestart = ax.ir(57877) & softwareName & ax.ir(57559)
                Case ax.ir(64298)
                    askRestart = ax.ir(59096) & softwareName & ax.ir(59265)
                Case ax.ir(65335)
                    askRestart = ax.ir(59295) & softwareName & ax.ir(58375)
                Case Else
                    askRestart = ax.ir(58399) & softwareName & ax.ir(58490)
            End Select
            If MessageBox.Show(holder, askRestart, ClassTranslate.Translate().CurrentLanguage, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Application.Restart()
            End If
        End If

    End Sub
End Module
