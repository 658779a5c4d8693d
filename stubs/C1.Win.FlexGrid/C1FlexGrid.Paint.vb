' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: the grid control's layout, scrolling and painting.
Imports C1.Win.FlexGrid.Util.BaseControls

Namespace C1.Win.FlexGrid

    Partial Public Class C1FlexGrid
        Private _vsOn, _hsOn As Boolean

        Friend Function RowHeight(r As Integer) As Integer
            Dim x = Rows(r)
            Return If(Not x.Visible, 0, If(x.Height >= 0, x.Height, Rows.DefaultSize))
        End Function

        Friend Function ColWidth(c As Integer) As Integer
            Dim x = Cols(c)
            Return If(Not x.Visible, 0, If(x.Width >= 0, x.Width, Cols.DefaultSize))
        End Function

        ''' <summary>Start of each row (or column) from the top (or left) of the whole grid; one more entry holds the end.</summary>
        Private Shared Function Positions(n As Integer, size As Func(Of Integer, Integer)) As Integer()
            Dim p(n) As Integer
            For i = 0 To n - 1
                p(i + 1) = p(i) + size(i)
            Next
            Return p
        End Function

        Private Function RowPos() As Integer()
            If _rowPos Is Nothing Then _rowPos = Positions(Rows.Count, AddressOf RowHeight)
            Return _rowPos
        End Function

        Private Function ColPos() As Integer()
            If _colPos Is Nothing Then _colPos = Positions(Cols.Count, AddressOf ColWidth)
            Return _colPos
        End Function

        Private Function FixedHeight() As Integer
            Return RowPos()(Rows.Fixed)
        End Function

        Private Function FixedWidth() As Integer
            Return ColPos()(Cols.Fixed)
        End Function

        Private Function BorderWidth() As Integer
            Return If(_border = BorderStyleEnum.Light3D, 2, 1)
        End Function

        Private Function ViewRight() As Integer
            Return ClientSize.Width - BorderWidth() - If(_vsOn, _vs.Width, 0)
        End Function

        Private Function ViewBottom() As Integer
            Return ClientSize.Height - BorderWidth() - If(_hsOn, _hs.Height, 0)
        End Function

        ''' <summary>Sizes changed: recount positions and scroll bars, then repaint.</summary>
        Friend Sub LayoutChanged()
            _rowPos = Nothing : _colPos = Nothing
            If _initializing OrElse Rows Is Nothing OrElse Cols Is Nothing Then Return
            Dim b = BorderWidth()
            Dim areaW = ClientSize.Width - 2 * b, areaH = ClientSize.Height - 2 * b
            Dim totW = ColPos()(Cols.Count), totH = RowPos()(Rows.Count)
            Dim needV = totH > areaH, needH = totW > areaW
            If needV AndAlso Not needH Then needH = totW > areaW - _vs.Width
            If needH AndAlso Not needV Then needV = totH > areaH - _hs.Height
            _vsOn = needV : _hsOn = needH
            Dim viewW = areaW - If(needV, _vs.Width, 0), viewH = areaH - If(needH, _hs.Height, 0)
            SetBar(_vs, needV, totH - FixedHeight(), viewH - FixedHeight())
            SetBar(_hs, needH, totW - FixedWidth(), viewW - FixedWidth())
            _vs.Bounds = New Rectangle(b + viewW, b, _vs.Width, Math.Max(0, viewH))
            _hs.Bounds = New Rectangle(b, b + viewH, Math.Max(0, viewW), _hs.Height)
            Invalidate()
        End Sub

        Private Shared Sub SetBar(bar As ScrollBar, show As Boolean, content As Integer, view As Integer)
            bar.Visible = show
            If Not show Then bar.Value = 0 : Return
            view = Math.Max(1, view)
            bar.Value = Math.Min(bar.Value, Math.Max(0, content - view))
            bar.Maximum = Math.Max(view, content) - 1
            bar.LargeChange = view
            bar.SmallChange = 20
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutChanged()
        End Sub

        Private Function RowTop(r As Integer) As Integer
            Return BorderWidth() + RowPos()(r) - If(r >= Rows.Fixed AndAlso _vsOn, _vs.Value, 0)
        End Function

        Private Function ColLeft(c As Integer) As Integer
            Return BorderWidth() + ColPos()(c) - If(c >= Cols.Fixed AndAlso _hsOn, _hs.Value, 0)
        End Function

        ''' <summary>Where a cell is on the control now.</summary>
        Friend Function CellBounds(r As Integer, c As Integer) As Rectangle
            Dim rc As New Rectangle(ColLeft(c), RowTop(r), ColWidth(c), RowHeight(r))
            If _extendLastCol AndAlso c = Cols.Count - 1 Then rc.Width = Math.Max(rc.Width, ViewRight() - rc.X)
            Return rc
        End Function

        ''' <summary>The cell button, when the column's ComboList asks for one and ShowButtons shows it on this cell.</summary>
        Private Function ButtonBounds(r As Integer, c As Integer) As Rectangle
            If r < Rows.Fixed OrElse c < Cols.Fixed OrElse r >= Rows.Count OrElse c >= Cols.Count OrElse Not Cols(c).HasButton Then Return Rectangle.Empty
            If _showButtons <> ShowButtonsEnum.Always AndAlso (r <> _row OrElse c <> _col) Then Return Rectangle.Empty
            Dim rc = CellBounds(r, c)
            Return New Rectangle(rc.Right - 18, rc.Y + 1, 17, rc.Height - 2)
        End Function

        Private Shared Function CheckBounds(cell As Rectangle) As Rectangle
            Return New Rectangle(cell.X + 3, cell.Y + (cell.Height - 13) \ 2, 13, 13)
        End Function

        ''' <summary>Cell under a point: X is the row, Y the column, -1 where there is none.</summary>
        Private Function HitTest(pt As Point) As Point
            Return New Point(IndexAt(pt.Y, Rows.Count, Rows.Fixed, RowPos(), If(_vsOn, _vs.Value, 0), ViewBottom(), False),
                             IndexAt(pt.X, Cols.Count, Cols.Fixed, ColPos(), If(_hsOn, _hs.Value, 0), ViewRight(), _extendLastCol))
        End Function

        Private Function IndexAt(v As Integer, n As Integer, fixedN As Integer, pos As Integer(), scroll As Integer, limit As Integer, extendLast As Boolean) As Integer
            Dim b = BorderWidth()
            If v < b OrElse v >= limit Then Return -1
            v -= b
            If v >= pos(fixedN) Then v += scroll
            For i = If(v >= pos(fixedN), fixedN, 0) To n - 1
                If v >= pos(i) AndAlso v < pos(i + 1) Then Return i
            Next
            Return If(extendLast AndAlso n > 0 AndAlso v >= pos(n), n - 1, -1)
        End Function

        ''' <summary>The column whose right edge is at the point, in the header rows, when columns may be resized; else -1.</summary>
        Private Function ResizeColumnAt(pt As Point) As Integer
            If AllowResizing = AllowResizingEnum.None OrElse pt.Y >= BorderWidth() + FixedHeight() Then Return -1
            For c = Cols.Count - 1 To 0 Step -1
                If ColWidth(c) > 0 AndAlso Math.Abs(pt.X - (ColLeft(c) + ColWidth(c))) <= 3 Then Return c
            Next
            Return -1
        End Function

        ''' <summary>Scrolls until the cell is in view.</summary>
        Private Sub ShowCell(r As Integer, c As Integer)
            If _vsOn AndAlso r >= Rows.Fixed AndAlso r < Rows.Count Then
                _vs.Value = InView(_vs, RowPos()(r) - FixedHeight(), RowPos()(r + 1) - FixedHeight(), ViewBottom() - BorderWidth() - FixedHeight())
            End If
            If _hsOn AndAlso c >= Cols.Fixed AndAlso c < Cols.Count Then
                _hs.Value = InView(_hs, ColPos()(c) - FixedWidth(), ColPos()(c + 1) - FixedWidth(), ViewRight() - BorderWidth() - FixedWidth())
            End If
        End Sub

        Private Shared Function InView(bar As ScrollBar, first As Integer, last As Integer, view As Integer) As Integer
            Dim v = bar.Value
            If first < v Then v = first Else If last > v + view Then v = last - view
            Return Math.Max(0, Math.Min(bar.Maximum - bar.LargeChange + 1, v))
        End Function

        ''' <summary>The style a cell is drawn with: each setting from the cell's style, else the column's, the row's, then Fixed or Normal.</summary>
        Friend Function Resolve(r As Integer, c As Integer) As CellStyle
            Dim s As New CellStyle(Nothing)
            Dim base = If(r < Rows.Fixed OrElse c < Cols.Fixed, Styles.Fixed, Styles.Normal)
            For Each x In {GetCellStyle(r, c), Cols(c).Style, Rows(r).Style, base}
                If x Is Nothing Then Continue For
                If s.BackColor.IsEmpty Then s.BackColor = x.BackColor
                If s.ForeColor.IsEmpty Then s.ForeColor = x.ForeColor
                If s.BackgroundImage Is Nothing Then s.BackgroundImage = x.BackgroundImage
                If Not s.AlignSet.HasValue Then s.AlignSet = x.AlignSet
                If Not s.WrapSet.HasValue Then s.WrapSet = x.WrapSet
            Next
            Return s
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            Dim empty = Styles.EmptyArea.BackColor
            g.Clear(If(empty.IsEmpty, SystemColors.AppWorkspace, empty))
            Dim b = BorderWidth(), fw = FixedWidth(), fh = FixedHeight()
            Dim right = ViewRight(), bottom = ViewBottom()
            PaintPane(g, Rectangle.FromLTRB(b + fw, b + fh, right, bottom), Rows.Fixed, Rows.Count, Cols.Fixed, Cols.Count)
            PaintPane(g, Rectangle.FromLTRB(b + fw, b, right, b + fh), 0, Rows.Fixed, Cols.Fixed, Cols.Count)
            PaintPane(g, Rectangle.FromLTRB(b, b + fh, b + fw, bottom), Rows.Fixed, Rows.Count, 0, Cols.Fixed)
            PaintPane(g, Rectangle.FromLTRB(b, b, b + fw, b + fh), 0, Rows.Fixed, 0, Cols.Fixed)
            g.ResetClip()
            If _border = BorderStyleEnum.Light3D Then
                ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            Else
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintPane(g As Graphics, clip As Rectangle, r0 As Integer, r1 As Integer, c0 As Integer, c1 As Integer)
            If clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            g.SetClip(clip)
            For r = r0 To r1 - 1
                Dim y = RowTop(r), h = RowHeight(r)
                If h = 0 OrElse y + h <= clip.Top Then Continue For
                If y >= clip.Bottom Then Exit For
                For c = c0 To c1 - 1
                    Dim rc = CellBounds(r, c)
                    If rc.Width = 0 OrElse rc.Right <= clip.Left Then Continue For
                    If rc.Left >= clip.Right Then Exit For
                    DrawCell(g, r, c, rc, True)
                    If r = _row AndAlso c = _col AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rc, -1, -1))
                Next
            Next
        End Sub

        ''' <summary>Draws one cell: background, image, check box, text, cell button (on screen only) and grid lines.</summary>
        Friend Sub DrawCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle, onScreen As Boolean)
            Dim s = Resolve(r, c)
            Dim fixedCell = r < Rows.Fixed OrElse c < Cols.Fixed
            Dim back = s.BackColor, fore = s.ForeColor
            If onScreen AndAlso Not fixedCell AndAlso InSelection(r, c) AndAlso (r <> _row OrElse c <> _col) Then
                back = Styles.Highlight.BackColor : fore = Styles.Highlight.ForeColor
            End If
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rc)
            End Using
            Dim img = If(GetCellImage(r, c), s.BackgroundImage)
            If img IsNot Nothing Then
                Using tb As New TextureBrush(img)
                    tb.TranslateTransform(rc.X, rc.Y)
                    g.FillRectangle(tb, rc)
                End Using
            End If
            Dim textRc = Rectangle.FromLTRB(rc.X + 2, rc.Y + 1, rc.Right - 2, rc.Bottom - 1)
            Dim chk = GetCellCheck(r, c)
            If chk <> CheckEnum.None Then
                ControlPaint.DrawCheckBox(g, CheckBounds(rc), If(chk = CheckEnum.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                textRc = Rectangle.FromLTRB(rc.X + 19, textRc.Y, textRc.Right, textRc.Bottom)
            End If
            Dim btn = If(onScreen, ButtonBounds(r, c), Rectangle.Empty)
            If Not btn.IsEmpty Then textRc.Width -= btn.Width
            Dim v = GetData(r, c)
            Dim txt = DisplayText(r, c)
            Using sf As New StringFormat(), fb As New SolidBrush(fore)
                sf.Trimming = StringTrimming.EllipsisCharacter
                If Not s.WrapSet.GetValueOrDefault() Then sf.FormatFlags = StringFormatFlags.NoWrap
                If s.AlignSet.HasValue Then
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}(s.AlignSet.Value)
                Else
                    Dim number = v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) AndAlso Cols(c).DataMap Is Nothing
                    sf.Alignment = If(number, StringAlignment.Far, StringAlignment.Near)
                    sf.LineAlignment = StringAlignment.Center
                End If
                If txt.Length > 0 Then g.DrawString(txt, Font, fb, textRc, sf)
                If Not btn.IsEmpty Then
                    ControlPaint.DrawButton(g, btn, ButtonState.Normal)
                    sf.Alignment = StringAlignment.Center : sf.LineAlignment = StringAlignment.Center
                    g.DrawString("...", Font, SystemBrushes.ControlText, btn, sf)
                End If
            End Using
            Using p As New Pen(If(fixedCell, SystemColors.ControlDark, SystemColors.ControlLight))
                g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
            End Using
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
    End Class

End Namespace
