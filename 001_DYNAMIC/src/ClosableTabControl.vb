' A TabControl that hosts forms as borderless child pages and draws its own tabs, each with a
' close box. BindForm must be called for each form: it turns the form into a non-top-level fill
' child and routes its text, visibility, shown and closed events to FormVisibilityChanged. A
' visible form gets a page keyed by its Tag, reusing an existing page with that Tag; a hidden or
' closed form has its page removed. The first Fixed pages draw no close box and ignore clicks on
' it; for other tabs, clicking the box closes the hosted form, and that close removes the page.
Imports System
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Public Class ClosableTabControl
    Inherits TabControl

    ''' <summary>
    ''' Margin in pixels between the close box and the tab edges.
    ''' </summary>
    Public Property CloseButtonGap As Integer = 2
    Public Property CloseButtonColor As Color = Color.Tomato
    Public Property DefaultTabColor As Color = Color.FromKnownColor(KnownColor.Control)
    Public Property SelectedTabBackColor As Color = Color.FromKnownColor(KnownColor.ControlLightLight)
    Public Property SelectedTabForeColor As Color = Color.Black
    ''' <summary>
    ''' When True a newly created page is selected as soon as it is added.
    ''' </summary>
    Public Property NewPagesAutoSelection As Boolean = True

    ' numero di tab fissi che non può rimuovere l'utente
    Public Property Fixed As Integer = 1

    Public Sub New()
        MyBase.New()
        ' Owner drawing is what makes the DrawItem handler run, and a fixed size keeps room for
        ' the close box.
        Me.DrawMode = TabDrawMode.OwnerDrawFixed
        Me.SizeMode = TabSizeMode.Fixed
        Me.ItemSize = New Size(150, If(Me.ItemSize.Height > 0, Me.ItemSize.Height, Me.Font.Height + 6)) ' Mono reports 0 (Windows then fits the row to the font)
    End Sub

    Public Sub Initialize()
        TabPages.Clear()
    End Sub

    Public Sub BindForm(f As Form)
        ' TextChanged also arrives here, so while the form is visible a title change only
        ' reselects its page.
        AddHandler f.TextChanged, New EventHandler(AddressOf Me.FormVisibilityChanged)
        AddHandler f.VisibleChanged, New EventHandler(AddressOf Me.FormVisibilityChanged)
        ' Mono raises Shown but no VisibleChanged when a form without parent or handle is shown.
        AddHandler f.Shown, New EventHandler(AddressOf Me.FormVisibilityChanged)
        AddHandler f.FormClosed, New FormClosedEventHandler(AddressOf Me.FormVisibilityChanged)
        ' A form must stop being top-level before it can be added to a TabPage's controls.
        f.TopLevel = False
        f.ControlBox = False
        f.Dock = DockStyle.Fill
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.MinimizeBox = False
        f.MaximizeBox = False
    End Sub

    Private Sub FormShowed(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = CType(sender, Form)

        ' The Tag is the page key, compared with Object.Equals; forms with an empty Tag never get
        ' a page.
        If Not String.IsNullOrEmpty(CStr(f.Tag)) Then
            Dim p As TabPage
            'pagina per questo form già presente: selezionarla

            For Each p In TabPages
                If Object.Equals(p.Tag, f.Tag) Then
                    SelectedTab = p
                    Return
                End If
            Next

            'pagina per questo form non presente: crearla
            Me.TabPages.Add("")
            f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            p = TabPages(TabCount - 1)
            If NewPagesAutoSelection Then SelectedTab = p
            p.Tag = f.Tag
            p.Controls.Clear()
            p.Controls.Add(f)
            ' The title comes from Lr with the Tag's numeric value; a non-numeric Tag gives 0
            ' through Val.
            p.Text = Lr(CInt(Val(f.Tag)), "")
            f.WindowState = Windows.Forms.FormWindowState.Maximized
        End If
    End Sub

    Private Sub FormVisibilityChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim f As Form = CType(sender, Form)

        If Not f.Visible Then
            'cercare la pagina da togliere
            Dim p As TabPage = Nothing
            For Each p In TabPages
                If Equals(p.Tag, f.Tag) Then
                    Exit For
                End If

                ' On the last page with no match p is cleared, so after the loop p is the matching
                ' page or Nothing; an empty collection also leaves Nothing.
                p = If(p Is TabPages(TabPages.Count - 1), Nothing, p)
            Next

            ' Pages whose text is blank are left in place.
            If p IsNot Nothing AndAlso Not String.IsNullOrEmpty(p.Text.Trim) Then
                p.Controls.Remove(f)
                TabPages.Remove(p)
                p.Dispose()
            End If
        Else
            FormShowed(sender, e)
        End If
        f = Nothing
    End Sub

    Private Sub Me_DrawItem(sender As Object, e As DrawItemEventArgs) Handles Me.DrawItem
        Try
            Dim page As TabPage = TabPages(e.Index)
            Dim r As Rectangle = GetTabRect(e.Index)

            ' The selected tab is filled 2 px larger on each side to cover the default border,
            ' then the rectangle is restored.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                Using b As New SolidBrush(Control.DefaultBackColor)

                    b.Color = SelectedTabBackColor


                    r.Inflate(2, 2)
                    e.Graphics.FillRectangle(b, r)
                    r.Inflate(-2, -2)
                End Using
            End If

            Using sf As New StringFormat
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center

                Using b As New SolidBrush(If((e.State And DrawItemState.Selected) = DrawItemState.Selected,
                    SelectedTabForeColor, page.ForeColor))


                    ' Text is truncated to the space left of the close box, reserved even on fixed
                    ' tabs, and drawn 3 px in from the left.
                    e.Graphics.DrawString(GetText(page.Text, ItemToCloseBounds(r).Left - r.Left, e.Graphics, e.Font), e.Font, b,
                        New Rectangle(r.X + 3, r.Y, r.Width - 3, r.Height), sf)

                End Using
            End Using

            ' Only tabs at index Fixed or higher get a close box.
            If e.Index > Me.Fixed - 1 Then ' non sono fissi? disegno la X

                r = ItemToCloseBounds(r)

                'disegno della X di chiusura

                Using b As New SolidBrush(CloseButtonColor)
                    e.Graphics.FillRectangle(b, r)
                End Using

                r.Inflate(-2, -2)

                Using p As New Pen(Color.White, 1.75F)
                    e.Graphics.DrawLine(p, r.Left + ((r.Width \ 3)), r.Top, r.Right - (r.Width \ 3), r.Bottom)
                    e.Graphics.DrawLine(p, r.Left + ((r.Width \ 3)), r.Bottom, r.Right - (r.Width \ 3), r.Top)
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function GetText(text As String, w As Integer, gr As Graphics, f As Font) As String
        ' Text that fits, or is empty, comes back unchanged.
        If text.Length = 0 OrElse gr.MeasureString(text, f).Width <= w Then Return text
        If w = 0 Then Return ""

        ' riduce la dimensione della stringa in base alla larghezza
        Dim t = text

        ' Line breaks become an em dash so the title stays on one line.
        If t.Contains(Environment.NewLine) Then t = text.Replace(Environment.NewLine, "—")
        ' Characters are dropped from the end until text plus ellipsis fits; one character is the
        ' minimum, so the result can still be wider than w.
        Do While gr.MeasureString(t & "…", f).Width > w
            If t.Length = 1 Then Exit Do
            t = t.Substring(0, t.Length - 1)

        Loop

        Return t & "…"


    End Function

    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Only the selected tab's close box is hit-tested.
        If SelectedIndex >= Fixed Then
            Dim r As Rectangle = GetTabRect(SelectedIndex)
            ' The first control of the page is taken to be the form; closing it raises the events
            ' that remove the page.
            If ItemToCloseBounds(r).Contains(e.Location) Then CType(SelectedTab.Controls(0), Form).Close()
        End If
    End Sub

    Private Function ItemToCloseBounds(r As Rectangle) As Rectangle
        ' Square-ish box at the tab's right end: with gap 2 and a tab 20 high, it starts 24 px
        ' before the right edge and is 22 wide and 16 high.
        Dim x As Integer = r.Right - CloseButtonGap - r.Height - CloseButtonGap
        Dim y As Integer = r.Top + CloseButtonGap
        Dim w As Integer = r.Right - CloseButtonGap - x
        Dim h As Integer = r.Bottom - CloseButtonGap - y

        Return New Rectangle(x, y, w, h)
    End Function

    Private Sub MyBase_Resize(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        Dim p As TabPage = SelectedTab
        ' Runs only when the selected page hosts a control, which is then treated as a form.
        If SelectedTab IsNot Nothing AndAlso p.Controls.Count > 0 AndAlso p.Controls(0) IsNot Nothing Then
            Dim f As Form = CType(p.Controls(0), Form)
            f.Size = New Size(f.Size.Width - 1, f.Size.Height) 'serve a forzare l'aggiornamento della ui della form
            ' Dropping to Normal and back to Maximized, with pending messages processed in
            ' between, makes the hosted form lay itself out for the new size.
            f.WindowState = Windows.Forms.FormWindowState.Normal
            Application.DoEvents() 'serve a forzare l'aggiornamento della ui della form
            f.WindowState = Windows.Forms.FormWindowState.Maximized
            f.Dock = DockStyle.Fill
            f = Nothing
        End If

        p = Nothing
    End Sub

    Private Sub MyBase_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MyBase.SelectedIndexChanged
        ' A newly selected page gets the same layout refresh so its form matches the current size.
        MyBase_Resize(sender, e)
    End Sub
End Class
