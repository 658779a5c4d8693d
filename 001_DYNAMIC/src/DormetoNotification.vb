Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Media

Public Class DormetoNotification
    ''' <summary>
    ''' Shows a borderless popup that slides in at the right edge of the screen, stays for
    ''' durataNotifica milliseconds (2500 by default), then closes. The form is built on the calling
    ''' thread, but showing, animating and closing happen on a new thread, so the call returns right
    ''' after the sound starts.
    ''' </summary>
    Public Shared Sub Notifica(ByVal testo As String, Optional durataNotifica As Integer = 2500)
        Dim notificationContainerForm As New CustomNotification(testo)
        Dim DurataNotifica_ As Integer = durataNotifica
        SystemSounds.Exclamation.Play()

        Dim t As New Thread(
        Sub()
            notificationContainerForm.Visible = False
            notificationContainerForm.Show()
            notificationContainerForm.TopMost = True
            Dim notificationWidth As Integer = notificationContainerForm.Width
            ' Location.X plus the width is the right edge. The constructor places the form flush
            ' with the working area's right side, so this value is the working-area width.
            Dim finalLeftLocation As Integer = notificationContainerForm.Location.X + notificationWidth
            notificationContainerForm.Location = New Point(finalLeftLocation, notificationContainerForm.Location.Y)
            ' The width starts at 0 so the popup grows from nothing.
            notificationContainerForm.Invoke(New MethodInvoker(Sub() notificationContainerForm.Width = 0))
            notificationContainerForm.Visible = True
            Dim step_ As Integer = 40
            ' The width grows by 40 per step while the left edge moves, so the right edge stays
            ' fixed. For the 500 px form, i runs 0, 40 ... 520 and the last step is clamped to
            ' 500, so the full width is always reached.
            For i As Integer = 0 To notificationWidth + step_ - 1 Step step_
                Thread.Sleep(5)
                notificationContainerForm.Width = i
                If notificationContainerForm.Width > notificationWidth Then notificationContainerForm.Width = notificationWidth
                notificationContainerForm.Location = New Point(finalLeftLocation - notificationContainerForm.Width, notificationContainerForm.Location.Y)
                Application.DoEvents()
            Next
            ' The wait runs on a second thread while this loop keeps pumping messages. The popup
            ' closes when that thread ends.
            Dim t1 As New Thread(Sub() System.Threading.Thread.Sleep(DurataNotifica_))
            t1.Start()
            While t1.IsAlive
                Application.DoEvents()
            End While
            notificationContainerForm.Close()
        End Sub)
        t.Start()
    End Sub

    ''' <summary>
    ''' A borderless 500 by 100 form at the primary screen's right edge, its bottom 50 px above the
    ''' working area's bottom. It has a 30 px title row over a body row that holds the text, and
    ''' clicking either label closes it before the timer does.
    ''' </summary>
    Private Class CustomNotification
        Inherits Form

        Public Sub New(ByVal testo As String)

            Me.Font = New Font("Calibri", 9.0F)
            Me.Size = New System.Drawing.Size(500, 100)
            Me.StartPosition = FormStartPosition.Manual
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

            Me.DoubleBuffered = True

            Dim width As Integer = Screen.PrimaryScreen.WorkingArea.Width
            Dim height As Integer = Screen.PrimaryScreen.WorkingArea.Height

            Me.Location = New Point(width - Me.Width, height - Me.Height - 50)

            Dim MainPanel As New TableLayoutPanel()
            MainPanel.MinimumSize = Me.Size
            MainPanel.ColumnCount = 1
            MainPanel.RowCount = 2
            MainPanel.RowStyles.Clear()
            MainPanel.RowStyles.Add(New RowStyle(SizeType.Absolute, 30))
            MainPanel.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            MainPanel.Margin = New Padding(0)
            MainPanel.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]

            Dim titolo As New Label()
            titolo.Text = "Aggiornamento DORMETO"
            titolo.BackColor = Color.CornflowerBlue
            titolo.ForeColor = Color.White
            titolo.TextAlign = ContentAlignment.MiddleLeft
            titolo.Padding = New Padding(5)
            titolo.Margin = New Padding(0)
            MainPanel.Controls.Add(titolo, 0, 0)
            titolo.Dock = DockStyle.Fill

            Dim detailsBody As New Label()
            detailsBody.Text = testo
            detailsBody.Padding = New Padding(10)
            detailsBody.TextAlign = ContentAlignment.MiddleLeft
            MainPanel.Controls.Add(detailsBody, 0, 1)
            detailsBody.Dock = DockStyle.Fill

            Me.Controls.Add(MainPanel)
            MainPanel.Dock = DockStyle.Fill

            AddHandler titolo.Click, AddressOf ClickAction
            AddHandler detailsBody.Click, AddressOf ClickAction
        End Sub

        Private Sub ClickAction(ByVal sender As Object, ByVal e As EventArgs)
            Me.Close()
        End Sub
    End Class
End Class
