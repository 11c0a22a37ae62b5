' Stand-in for FarPoint.Win.Spread's sheet printing: lays a sheet and its PrintInfo header out on PrintDocument pages.

Namespace FarPoint.Win.Spread

    ''' <summary>Prints a sheet: header lines from PrintInfo.Header, then the column captions and the cells,
    ''' shrunk to the page width, rows running on over as many pages as needed. Sizes are taken in hundredths of an inch.</summary>
    Friend Class SheetPrinter
        Private ReadOnly sheet As SheetView
        Private ReadOnly baseFont As Font
        Private ReadOnly cols As List(Of Integer)
        Private ReadOnly typographic As StringFormat
        Private pages As List(Of Integer) ' first row of each page
        Private page As Integer

        Private Class Segment
            Public Align As Integer ' 0 left, 1 centre, 2 right
            Public Text As String
            Public Font As Font
        End Class

        Public Sub New(sheet As SheetView, font As Font)
            Me.sheet = sheet
            baseFont = font
            cols = Enumerable.Range(0, sheet.ColumnCount).Where(Function(c) sheet.Columns.Get(c).Visible).ToList()
            typographic = New StringFormat(StringFormat.GenericTypographic)
            typographic.FormatFlags = typographic.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
        End Sub

        ''' <summary>Reads the header codes: /l /c /r align, /n breaks the line, /p and /pc give page number and count,
        ''' // is a slash; /fn"name" /fz"size" /fb /fi /fu /fk (0 or 1) set the font, /fsN stores it as N and /fN takes it back.</summary>
        Private Function HeaderLines(pageNo As Integer, pageCount As Integer) As List(Of List(Of Segment))
            ' Only the codes read below are known here; any other slash code, such as FarPoint
            ' Spread's date, time and image codes, is printed as its literal characters.
            Dim h = If(sheet.PrintInfo.Header, "")
            Dim lines As New List(Of List(Of Segment)) From {New List(Of Segment)}
            Dim align = 0
            Dim name = baseFont.Name, size = baseFont.SizeInPoints, style = FontStyle.Regular
            Dim saved As New Dictionary(Of Char, Tuple(Of String, Single, FontStyle))
            Dim sb As New System.Text.StringBuilder
            Dim flush = Sub()
                            If sb.Length > 0 Then lines.Last().Add(New Segment With {.Align = align, .Text = sb.ToString(), .Font = New Font(name, size, style)})
                            sb.Clear()
                        End Sub
            Dim i = 0
            While i < h.Length
                Dim ch = h(i)
                Dim nx = If(i + 1 < h.Length, h(i + 1), ChrW(0))
                If ch <> "/"c Then
                    sb.Append(ch) : i += 1
                ElseIf nx = "/"c Then
                    sb.Append("/"c) : i += 2
                ElseIf nx = "n"c Then
                    flush()
                    If lines.Last().Count = 0 Then lines.Last().Add(New Segment With {.Text = "", .Font = New Font(name, size, style)})
                    lines.Add(New List(Of Segment)) : i += 2
                ElseIf "lcr".IndexOf(nx) >= 0 Then
                    flush() : align = "lcr".IndexOf(nx) : i += 2
                ElseIf nx = "p"c Then
                    If i + 2 < h.Length AndAlso h(i + 2) = "c"c Then sb.Append(pageCount) : i += 3 Else sb.Append(pageNo) : i += 2
                ElseIf nx = "f"c AndAlso i + 2 < h.Length Then
                    flush()
                    Dim code = h(i + 2)
                    i += 3
                    If (code = "n"c OrElse code = "z"c) AndAlso i < h.Length AndAlso h(i) = """"c Then
                        Dim j = h.IndexOf(""""c, i + 1)
                        If j < 0 Then j = h.Length
                        Dim v = h.Substring(i + 1, j - i - 1)
                        i = j + 1
                        If code = "n"c Then name = v Else Single.TryParse(v, size)
                    ElseIf "biuk".IndexOf(code) >= 0 AndAlso i < h.Length Then
                        Dim flag = {FontStyle.Bold, FontStyle.Italic, FontStyle.Underline, FontStyle.Strikeout}("biuk".IndexOf(code))
                        style = If(h(i) = "1"c, style Or flag, style And Not flag)
                        i += 1
                    ElseIf code = "s"c AndAlso i < h.Length Then
                        saved(h(i)) = Tuple.Create(name, size, style) : i += 1
                    ElseIf saved.ContainsKey(code) Then
                        name = saved(code).Item1 : size = saved(code).Item2 : style = saved(code).Item3
                    End If
                Else
                    sb.Append(ch) : i += 1
                End If
            End While
            flush()
            Return lines.Where(Function(l) l.Count > 0).ToList()
        End Function

        ''' <summary>
        ''' In this stub only PrintInfo.Header is laid out, whereas FarPoint Spread also prints
        ''' PrintInfo.Footer at the foot of each page.
        ''' </summary>
        Public Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim g = e.Graphics
            Dim info = sheet.PrintInfo
            Dim left As Single = info.Margin.Left, top As Single = info.Margin.Top
            Dim width As Single = e.PageBounds.Width - info.Margin.Left - info.Margin.Right
            Dim bottom As Single = e.PageBounds.Height - info.Margin.Bottom
            Dim lastRow = Math.Min(sheet.RowCount - 1, sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data))

            Dim headerHeight = HeaderLines(1, 1).Sum(Function(l) l.Max(Function(s) s.Font.GetHeight(g)))
            Dim gridTop = top + headerHeight + If(headerHeight > 0, 10, 0)
            Dim total = cols.Sum(Function(c) sheet.Columns.Get(c).Width)
            Dim scale = If(total > width, width / total, 1.0F)
            If info.SmartPrintRules IsNot Nothing AndAlso info.SmartPrintRules.Count > 0 Then scale = Math.Max(scale, info.SmartPrintRules.Min(Function(r) r.EndFactor))
            Dim captionHeight = 20.0F
            For Each c In cols
                captionHeight = Math.Max(captionHeight, g.MeasureString(sheet.ColumnHeader.Caption(c), baseFont, CInt(sheet.Columns.Get(c).Width)).Height + 6)
            Next

            If pages Is Nothing Then
                pages = New List(Of Integer) From {0}
                Dim room = (bottom - gridTop) / scale - captionHeight, used = 0.0F
                For r = 0 To lastRow
                    Dim rh = sheet.GetRowHeight(r)
                    If used + rh > room AndAlso used > 0 Then
                        pages.Add(r) : used = 0
                    End If
                    used += rh
                Next
            End If

            ' Header lines. Everything is drawn moved to the margins: Mono misplaces text drawn with no transform.
            Dim state = g.Save()
            g.TranslateTransform(left, top)
            Dim y = 0.0F
            For Each line In HeaderLines(page + 1, pages.Count)
                For Each a In {0, 1, 2}
                    Dim segs = line.Where(Function(s) s.Align = a).ToList()
                    Dim w = segs.Sum(Function(s) g.MeasureString(s.Text, s.Font, PointF.Empty, typographic).Width)
                    Dim x = If(a = 0, 0, If(a = 1, (width - w) / 2, width - w))
                    For Each s In segs
                        Dim sw = g.MeasureString(s.Text, s.Font, PointF.Empty, typographic).Width
                        DrawText(g, s.Text, s.Font, Brushes.Black, New RectangleF(x, y, sw + 1, s.Font.GetHeight(g) + 1), typographic)
                        x += sw
                    Next
                Next
                y += line.Max(Function(s) s.Font.GetHeight(g))
            Next

            ' Column captions and cells
            g.TranslateTransform(0, gridTop - top)
            g.ScaleTransform(scale, scale)
            Dim colX As New Dictionary(Of Integer, Single)
            Dim cx = 0.0F
            For Each c In cols
                colX(c) = cx
                Dim rc As New RectangleF(cx, 0, sheet.Columns.Get(c).Width, captionHeight)
                g.FillRectangle(Brushes.Gainsboro, rc)
                g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    DrawText(g, sheet.ColumnHeader.Caption(c), baseFont, Brushes.Black, rc, sf)
                End Using
                cx += rc.Width
            Next
            Dim first = pages(page), last = If(page + 1 < pages.Count, pages(page + 1) - 1, lastRow)
            Dim rowY As New Dictionary(Of Integer, Single)
            y = captionHeight
            For r = first To last
                rowY(r) = y : y += sheet.GetRowHeight(r)
            Next
            For r = first To last
                For Each c In cols
                    Dim span = sheet.GetSpanCell(r, c)
                    Dim rc As New RectangleF(colX(c), rowY(r), sheet.Columns.Get(c).Width, sheet.GetRowHeight(r))
                    Dim cell = sheet.Cells(r, c)
                    If span IsNot Nothing Then
                        ' A joined block is drawn once per page, from its first row on the page.
                        If r <> Math.Max(span.Row, first) OrElse c <> span.Column Then Continue For
                        Dim r2 = Math.Min(span.Row + span.RowCount - 1, last)
                        rc.Height = rowY(r2) + sheet.GetRowHeight(r2) - rc.Y
                        rc.Width = cols.Where(Function(x) x >= span.Column AndAlso x < span.Column + span.ColumnCount).Sum(Function(x) sheet.Columns.Get(x).Width)
                        cell = sheet.Cells(span.Row, span.Column)
                    End If
                    DrawCell(g, cell, rc, sheet.Columns.Get(c))
                    g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                Next
            Next
            If info.ShowBorder Then g.DrawRectangle(Pens.Black, 0, 0, cx, y)
            g.Restore(state)

            page += 1
            e.HasMorePages = page < pages.Count
        End Sub

        ''' <summary>Draws text in a box. Mono draws text on a print page 100/72 too large and loses far-aligned
        ''' text, so there it is scaled back and right alignment is measured here.</summary>
        Private Shared Sub DrawText(g As Graphics, text As String, font As Font, brush As Brush, rc As RectangleF, sf As StringFormat)
            If sf.Alignment = StringAlignment.Far Then
                Dim w = g.MeasureString(text, font, CInt(rc.Width), sf).Width
                rc = New RectangleF(rc.Right - w, rc.Y, w + 1, rc.Height)
                sf = New StringFormat(sf) With {.Alignment = StringAlignment.Near, .FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.NoClip}
            End If
            Dim k = If(Type.GetType("Mono.Runtime") IsNot Nothing AndAlso g.PageUnit = GraphicsUnit.Display, 0.72F, 1.0F)
            Dim state = g.Save()
            g.IntersectClip(rc) ' Mono lays the text out in the box as given but clips it to the box as scaled
            g.TranslateTransform(rc.X, rc.Y)
            g.ScaleTransform(k, k)
            g.DrawString(text, font, brush, New RectangleF(0, 0, rc.Width, rc.Height), New StringFormat(sf) With {.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoClip})
            g.Restore(state)
        End Sub

        Private Sub DrawCell(g As Graphics, cell As Cell, rc As RectangleF, col As Column)
            Dim v = FpSpread.Shown(cell)
            If Not TypeOf v Is String Then
                FpSpread.DrawGlyph(g, v, rc)
            ElseIf CStr(v) <> "" Then
                Dim h = If(cell.HorizontalAlignment = CellHorizontalAlignment.General, col.HorizontalAlignment, cell.HorizontalAlignment)
                Dim va = If(cell.VerticalAlignment = CellVerticalAlignment.General, col.VerticalAlignment, cell.VerticalAlignment)
                Using sf As New StringFormat, b As New SolidBrush(If(cell.ForeColor.IsEmpty, Color.Black, cell.ForeColor))
                    sf.Alignment = If(h = CellHorizontalAlignment.Center, StringAlignment.Center, If(h = CellHorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                    sf.LineAlignment = If(va = CellVerticalAlignment.Top, StringAlignment.Near, StringAlignment.Center)
                    DrawText(g, CStr(v), baseFont, b, RectangleF.Inflate(rc, -2, -1), sf)
                End Using
            End If
        End Sub
    End Class

End Namespace
