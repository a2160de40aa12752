' Stands in for GridEXPrintDocument of the Janus GridEX control: prints the grid's rows under a page header.

Public Class GridEXPrintDocument
    Inherits PrintDocument

    Private NextRow As Integer

    Public Property GridEX As GridEX
    ''' <summary>
    ''' Only a centred header is printed in this stub; the real GridEXPrintDocument also has left
    ''' and right page headers and page footers, which do not exist here.
    ''' </summary>
    Public Property PageHeaderCenter As String = ""
    ''' <summary>SizingColumn shrinks or widens the columns to the page width; else they shrink only when too wide.</summary>
    Public Property FitColumns As FitColumnsMode

    Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
        NextRow = 0
        MyBase.OnBeginPrint(e)
    End Sub

    ''' <summary>Draws the page header, the column captions and as many rows as fit; the rest go on the next pages.</summary>
    Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Dim cols As List(Of GridEXColumn) = GridEX.RootTable.Columns.Where(Function(c) c.Visible).ToList()
        Dim rows As GridEXRow() = GridEX.GetRows()
        Dim b As Rectangle = e.MarginBounds
        Dim font As Font = GridEX.Font
        Dim lineHeight As Integer = CInt(font.GetHeight(e.Graphics)) + 6
        Dim rtl As Boolean = GridEX.RightToLeft = RightToLeft.Yes
        Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.EndEllipsis
        Dim y As Integer = b.Top
        If PageHeaderCenter <> "" Then
            TextRenderer.DrawText(e.Graphics, PageHeaderCenter, font, New Rectangle(b.Left, y, b.Width, lineHeight), Color.Black, flags)
            y += lineHeight * 3 \ 2
        End If
        Dim total As Integer = Math.Max(1, cols.Sum(Function(c) c.Width))
        Dim scale As Double = If(FitColumns = FitColumnsMode.SizingColumn OrElse total > b.Width, b.Width / total, 1.0)
        Dim cells As New List(Of Rectangle)
        Dim x As Integer = If(rtl, b.Right, b.Left)
        For Each c As GridEXColumn In cols
            Dim w As Integer = CInt(c.Width * scale)
            cells.Add(New Rectangle(If(rtl, x - w, x), 0, w, lineHeight))
            x += If(rtl, -w, w)
        Next
        DrawLine(e.Graphics, font, cells, y, cols.Select(Function(c) c.Caption).ToList(), flags, True)
        y += lineHeight
        While NextRow < rows.Length AndAlso y + lineHeight <= b.Bottom
            Dim row As GridEXRow = rows(NextRow)
            DrawLine(e.Graphics, font, cells, y, cols.Select(Function(c) GridEX.FormatValue(row.Cells(c.Index).Value, c.FormatString)).ToList(), flags, False)
            y += lineHeight
            NextRow += 1
        End While
        e.HasMorePages = NextRow < rows.Length
    End Sub

    Private Shared Sub DrawLine(g As Graphics, font As Font, cells As List(Of Rectangle), y As Integer, texts As List(Of String), flags As TextFormatFlags, header As Boolean)
        For i As Integer = 0 To cells.Count - 1
            Dim r As New Rectangle(cells(i).X, y, cells(i).Width, cells(i).Height)
            If header Then g.FillRectangle(Brushes.Gainsboro, r)
            g.DrawRectangle(Pens.Gray, r)
            TextRenderer.DrawText(g, texts(i), font, r, Color.Black, flags)
        Next
    End Sub
End Class
