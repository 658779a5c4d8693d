' Stand-in for the ComponentOne grid library C1.Win.FlexGrid: printing the grid through a PrintDocument.
Imports System.Drawing.Printing

Namespace C1.Win.FlexGrid

    ''' <summary>What PrintGrid prints with: the document (page settings, printer) and the header and footer fonts.</summary>
    Public Class GridPrinter
        Public Property PrintDocument As New PrintDocument
        Public Property HeaderFont As Font
        Public Property FooterFont As Font
    End Class

    Partial Public Class C1FlexGrid
        Public ReadOnly Property PrintParameters As New GridPrinter

        ''' <summary>
        ''' Prints the visible columns on PrintParameters.PrintDocument, header rows repeated on every page.
        ''' header and footer are split by tabs into left, centre and right parts. FitToPage shrinks wide
        ''' grids to the page width; ShowPageSetupDialog asks for page settings first, and Cancel prints nothing.
        ''' </summary>
        Public Sub PrintGrid(docName As String, flags As PrintGridFlags, header As String, footer As String)
            FinishEditing(True)
            Dim doc = PrintParameters.PrintDocument
            doc.DocumentName = docName
            If (flags And PrintGridFlags.ShowPageSetupDialog) <> 0 Then
                Using dlg As New PageSetupDialog With {.Document = doc}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                End Using
            End If
            Dim nextRow = Rows.Fixed
            Dim begin As PrintEventHandler = Sub(s, e) nextRow = Rows.Fixed
            Dim page As PrintPageEventHandler = Sub(s, e) nextRow = PrintPage(e, nextRow, flags, header, footer)
            AddHandler doc.BeginPrint, begin
            AddHandler doc.PrintPage, page
            Try
                doc.Print()
            Finally
                RemoveHandler doc.BeginPrint, begin
                RemoveHandler doc.PrintPage, page
            End Try
        End Sub

        ''' <summary>Prints one page from row first on and returns the row the next page starts with.</summary>
        Private Function PrintPage(e As PrintPageEventArgs, first As Integer, flags As PrintGridFlags, header As String, footer As String) As Integer
            Dim g = e.Graphics, m = e.MarginBounds
            Dim top = m.Top, bottom = m.Bottom
            If Not String.IsNullOrEmpty(header) Then top += PrintLine(g, header, If(PrintParameters.HeaderFont, Font), m, m.Top, False)
            If Not String.IsNullOrEmpty(footer) Then bottom -= PrintLine(g, footer, If(PrintParameters.FooterFont, Font), m, m.Bottom, True)
            Dim shown = Enumerable.Range(0, Cols.Count).Where(Function(c) ColWidth(c) > 0).ToList()
            Dim width = shown.Sum(Function(c) ColWidth(c))
            Dim scale = If((flags And PrintGridFlags.FitToPage) <> 0 AndAlso width > m.Width, m.Width / CSng(width), 1.0F)
            g.TranslateTransform(m.Left, top)
            g.ScaleTransform(scale, scale)
            Dim room = (bottom - top) / scale, y = 0
            For r = 0 To Rows.Fixed - 1
                y += PrintRow(g, r, y, shown)
            Next
            Dim row = first
            While row < Rows.Count AndAlso (row = first OrElse y + RowHeight(row) <= room)
                y += PrintRow(g, row, y, shown)
                row += 1
            End While
            g.ResetTransform()
            e.HasMorePages = row < Rows.Count
            Return row
        End Function

        Private Function PrintRow(g As Graphics, r As Integer, y As Integer, cols As List(Of Integer)) As Integer
            Dim h = RowHeight(r), x = 0
            If h = 0 Then Return 0
            For Each c In cols
                DrawCell(g, r, c, New Rectangle(x, y, ColWidth(c), h), False)
                x += ColWidth(c)
            Next
            Return h
        End Function

        ''' <summary>Draws a header (at y) or footer (ending at y) line and returns the height it takes.</summary>
        Private Shared Function PrintLine(g As Graphics, text As String, f As Font, m As Rectangle, y As Integer, atBottom As Boolean) As Integer
            Dim h = CInt(Math.Ceiling(f.GetHeight(g)))
            Dim rc As New Rectangle(m.Left, If(atBottom, y - h, y), m.Width, h)
            Dim parts = text.Split(ChrW(9))
            Dim aligns = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}
            For i = 0 To Math.Min(parts.Length, 3) - 1
                Using sf As New StringFormat With {.Alignment = aligns(i)}
                    g.DrawString(parts(i), f, Brushes.Black, rc, sf)
                End Using
            Next
            Return h + 10
        End Function
    End Class

End Namespace
