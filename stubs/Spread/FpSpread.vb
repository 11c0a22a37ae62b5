' Stand-in for FarPoint.Win.Spread.FpSpread (FarPoint Spread grid control): shows the active sheet in a DataGridView, saves workbooks through NPOI, prints through a PrintDocument.

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' The stub's event data carries only the row, the column, the button and the column-header
    ''' flag, whereas FarPoint Spread's CellClickEventArgs also gives the view, the mouse X and Y, a
    ''' RowHeader flag and Cancel.
    ''' </summary>
    Public Class CellClickEventArgs
        Inherits EventArgs

        Public Sub New(row As Integer, column As Integer, button As MouseButtons, columnHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.Button = button : Me.ColumnHeader = columnHeader
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property ColumnHeader As Boolean
    End Class

    Public Class SheetViewCollection
        Inherits Collection(Of SheetView)
        Private ReadOnly owner As FpSpread

        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As SheetView)
            MyBase.InsertItem(index, item)
            AddHandler item.Changed, Sub(r, c) owner.OnSheetChanged(item, r, c)
            owner.OnSheetChanged(item, -1, -1)
        End Sub
    End Class

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>Mono's grid moves the selection on any mouse button; a right-click inside it leaves it as it is.</summary>
        Private Class SpreadGrid
            Inherits DataGridView

            Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
                Dim hit = HitTest(e.X, e.Y)
                If e.Button = MouseButtons.Right AndAlso hit.RowIndex >= 0 AndAlso hit.ColumnIndex >= 0 AndAlso Me(hit.ColumnIndex, hit.RowIndex).Selected Then Return
                MyBase.OnMouseDown(e)
            End Sub
        End Class

        Private ReadOnly grid As New SpreadGrid
        Private ReadOnly tabs As New ToolStrip
        Private _activeSheetIndex As Integer
        Private pending As Boolean = True ' the grid waits for a rebuild from the model
        Private filling As Boolean ' the grid is being changed from the model, not by the user

        Public Event CellClick As EventHandler(Of CellClickEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Sheets = New SheetViewCollection(Me)
            With grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .BackgroundColor = Color.White
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                .RowHeadersWidth = 45
            End With
            tabs.Dock = DockStyle.Bottom
            tabs.GripStyle = ToolStripGripStyle.Hidden
            tabs.Visible = False
            Controls.Add(tabs)
            Controls.Add(grid)
            grid.BringToFront()
            AddHandler grid.CellValueNeeded, Sub(s, e) e.Value = TryCast(Shown(ActiveSheet.Cells(e.RowIndex, e.ColumnIndex)), String)
            AddHandler grid.CellValuePushed, AddressOf Grid_CellValuePushed
            AddHandler grid.CellFormatting, AddressOf Grid_CellFormatting
            AddHandler grid.CellPainting, AddressOf Grid_CellPainting
            AddHandler grid.CellBeginEdit, Sub(s, e) e.Cancel = Not TypeOf Shown(ActiveSheet.Cells(e.RowIndex, e.ColumnIndex)) Is String OrElse
                                                            Not Editable(ActiveSheet, ActiveSheet.Cells(e.RowIndex, e.ColumnIndex))
            ' Mono raises only ColumnHeaderMouseClick for a header, .NET both: cells and headers are taken apart.
            AddHandler grid.CellMouseClick, AddressOf Grid_CellMouseClick
            AddHandler grid.ColumnHeaderMouseClick, Sub(s, e) RaiseEvent CellClick(Me, New CellClickEventArgs(0, e.ColumnIndex, e.Button, True))
            AddHandler grid.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            AddHandler grid.SelectionChanged, Sub() If Not filling Then SyncSelection()
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
        Public ReadOnly Property NamedStyles As New List(Of NamedStyle)
        Public ReadOnly Property HorizontalScrollBar As New ScrollBarInfo
        Public ReadOnly Property VerticalScrollBar As New ScrollBarInfo

        ' Designer-only settings, kept as set.
        Public Property Skin As SpreadSkin
        Public Property FocusRenderer As Object
        Public Property TabStripInsertTab As Boolean

        ''' <summary>
        ''' The body is empty in this stub, so the grid never scrolls, unlike FarPoint Spread, which
        ''' scrolls the given viewport so that the given column is its leftmost one.
        ''' </summary>
        Public Sub SetViewportLeftColumn(rowViewportIndex As Integer, columnViewportIndex As Integer, column As Integer)
        End Sub

        Public Property TabStripPolicy As TabStripPolicy
            Get
                Return _tabStripPolicy
            End Get
            Set(v As TabStripPolicy)
                _tabStripPolicy = v : RequestRebuild()
            End Set
        End Property
        Private _tabStripPolicy As TabStripPolicy

        Public Property ActiveSheetIndex As Integer
            Get
                Return _activeSheetIndex
            End Get
            Set(v As Integer)
                _activeSheetIndex = v : RequestRebuild()
            End Set
        End Property

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                Return If(_activeSheetIndex >= 0 AndAlso _activeSheetIndex < Sheets.Count, Sheets(_activeSheetIndex), Nothing)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RequestRebuild()
        End Sub

#Region "View"

        Friend Sub OnSheetChanged(sheet As SheetView, row As Integer, col As Integer)
            If filling OrElse sheet IsNot ActiveSheet Then
                If row = -1 Then RequestRebuild() ' a sheet name may have changed
                Return
            End If
            If pending Then Return
            If row = -2 Then
                ShowActiveCell()
            ElseIf row >= 0 Then
                grid.Invalidate()
            Else
                RequestRebuild()
            End If
        End Sub

        Private Sub RequestRebuild()
            If pending Then Return
            pending = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Rebuild))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If pending Then BeginInvoke(New MethodInvoker(AddressOf Rebuild))
        End Sub

        ''' <summary>Lays the grid's columns, rows and the tab strip out anew from the active sheet; cells are read as they are drawn.</summary>
        Private Sub Rebuild()
            If IsDisposed OrElse Not pending Then Return
            pending = False
            filling = True
            Try
                tabs.Items.Clear()
                For i = 0 To Sheets.Count - 1
                    Dim index = i
                    Dim b As New ToolStripButton(Sheets(i).SheetName) With {.Checked = (i = _activeSheetIndex)}
                    AddHandler b.Click, Sub() ActiveSheetIndex = index
                    tabs.Items.Add(b)
                Next
                tabs.Visible = TabStripPolicy = TabStripPolicy.Always OrElse Sheets.Count > 1
                grid.Rows.Clear()
                grid.Columns.Clear()
                Dim sheet = ActiveSheet
                If sheet Is Nothing OrElse sheet.ColumnCount = 0 Then Return
                grid.RowHeadersVisible = sheet.RowHeader.Visible
                grid.ColumnHeadersHeight = CInt(Enumerable.Range(0, sheet.ColumnHeader.RowCount).Sum(Function(r) sheet.ColumnHeader.Rows.Get(r).Height))
                grid.SelectionMode = If(sheet.SelectionUnit = SelectionUnit.Row, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
                For c = 0 To sheet.ColumnCount - 1
                    Dim col = sheet.Columns.Get(c)
                    grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = sheet.ColumnHeader.Caption(c), .Width = Math.Max(2, CInt(col.Width)),
                                     .Visible = col.Visible, .SortMode = DataGridViewColumnSortMode.NotSortable})
                Next
                grid.RowCount = sheet.RowCount
                For r = 0 To sheet.RowCount - 1
                    If sheet.RowHeights.ContainsKey(r) Then grid.Rows(r).Height = sheet.RowHeights(r)
                    grid.Rows(r).HeaderCell.Value = CStr(r + 1)
                Next
            Finally
                filling = False
            End Try
            ShowActiveCell()
        End Sub

        Private Shared Function Align(h As CellHorizontalAlignment, v As CellVerticalAlignment) As DataGridViewContentAlignment
            Dim x = If(h = CellHorizontalAlignment.Center, 1, If(h = CellHorizontalAlignment.Right, 2, 0))
            Dim y = If(v = CellVerticalAlignment.Top, 0, 1)
            Return CType(1 << (y * 4 + x), DataGridViewContentAlignment)
        End Function

        Private Shared Function Editable(sheet As SheetView, cell As Cell) As Boolean
            Dim ct = cell.CellType
            If TypeOf ct Is TextCellType AndAlso DirectCast(ct, TextCellType).ReadOnly Then Return False
            If TypeOf ct Is RichTextCellType AndAlso DirectCast(ct, RichTextCellType).ReadOnly Then Return False
            Return sheet.OperationMode = OperationMode.Normal AndAlso Not (sheet.Protect AndAlso cell.Locked)
        End Function

        Friend Shared Function IsTrue(v As Object) As Boolean
            Dim b As Boolean
            Return v IsNot Nothing AndAlso Boolean.TryParse(Convert.ToString(v), b) AndAlso b
        End Function

        ''' <summary>What a cell shows: a Boolean for a check box, an Image, or text (a rich text cell's plain text).</summary>
        Friend Shared Function Shown(cell As Cell) As Object
            Dim ct = TryCast(cell.CellType, CheckBoxCellType)
            If ct IsNot Nothing Then
                Dim checked = IsTrue(cell.Value)
                Dim pic = ct.Picture(If(checked, CheckBoxPictureIndex.Checked, CheckBoxPictureIndex.Unchecked))
                Return If(pic IsNot Nothing, CObj(pic), checked)
            End If
            If TypeOf cell.Value Is Image Then Return cell.Value
            If TypeOf cell.CellType Is RichTextCellType AndAlso cell.Text.StartsWith("{\rtf") Then
                Using rtb As New RichTextBox With {.Rtf = cell.Text}
                    Return rtb.Text
                End Using
            End If
            Return cell.Text
        End Function

        ''' <summary>Draws a check box or an image shown by a cell, centred in its box.</summary>
        Friend Shared Sub DrawGlyph(g As Graphics, v As Object, rc As RectangleF)
            If TypeOf v Is Boolean Then
                Dim s = CInt(Math.Min(13, Math.Min(rc.Width, rc.Height) - 2))
                ControlPaint.DrawCheckBox(g, CInt(rc.X + (rc.Width - s) / 2), CInt(rc.Y + (rc.Height - s) / 2), s, s, If(CBool(v), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            ElseIf TypeOf v Is Image Then
                Dim img = DirectCast(v, Image)
                Dim k = Math.Min(1, Math.Min(rc.Width / img.Width, rc.Height / img.Height))
                g.DrawImage(img, rc.X + (rc.Width - img.Width * k) / 2, rc.Y + (rc.Height - img.Height * k) / 2, img.Width * k, img.Height * k)
            End If
        End Sub

        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim sheet = ActiveSheet
            Dim cell = sheet.Cells(e.RowIndex, e.ColumnIndex), col = sheet.Columns.Get(e.ColumnIndex)
            If Not cell.ForeColor.IsEmpty Then e.CellStyle.ForeColor = cell.ForeColor
            e.CellStyle.Alignment = Align(If(cell.HorizontalAlignment = CellHorizontalAlignment.General, col.HorizontalAlignment, cell.HorizontalAlignment),
                                          If(cell.VerticalAlignment = CellVerticalAlignment.General, col.VerticalAlignment, cell.VerticalAlignment))
            e.CellStyle.WrapMode = DataGridViewTriState.True
        End Sub

        Private Sub Grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim v = Shown(ActiveSheet.Cells(e.RowIndex, e.ColumnIndex))
            If TypeOf v Is String Then Return
            e.PaintBackground(e.CellBounds, (e.State And DataGridViewElementStates.Selected) <> 0)
            DrawGlyph(e.Graphics, v, e.CellBounds)
            e.Handled = True
        End Sub

        Private Sub Grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
            filling = True
            Try
                ActiveSheet.Cells(e.RowIndex, e.ColumnIndex).Value = Convert.ToString(e.Value)
            Finally
                filling = False
            End Try
        End Sub

        ''' <summary>A left click on an editable check box cell ticks or clears it; then CellClick is raised.</summary>
        Private Sub Grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim cell = ActiveSheet.Cells(e.RowIndex, e.ColumnIndex)
            If e.Button = MouseButtons.Left AndAlso TypeOf cell.CellType Is CheckBoxCellType AndAlso Editable(ActiveSheet, cell) Then cell.Value = Not IsTrue(cell.Value)
            RaiseEvent CellClick(Me, New CellClickEventArgs(e.RowIndex, e.ColumnIndex, e.Button, False))
        End Sub

        Private Sub ShowActiveCell()
            Dim sheet = ActiveSheet
            If sheet Is Nothing Then Return
            Dim r = sheet.ActiveRowIndex, c = sheet.ActiveColumnIndex
            If r >= 0 AndAlso r < grid.RowCount AndAlso c >= 0 AndAlso c < grid.ColumnCount AndAlso grid.Columns(c).Visible Then
                filling = True
                Try
                    grid.CurrentCell = grid(c, r)
                Finally
                    filling = False
                End Try
            End If
            SyncSelection()
        End Sub

        ''' <summary>The grid's selected cells become the sheet's selections, one range per run of rows.</summary>
        Private Sub SyncSelection()
            Dim sheet = ActiveSheet
            If sheet Is Nothing Then Return
            Dim wholeRows = sheet.SelectionUnit = SelectionUnit.Row
            sheet.Selections.Clear()
            For Each g In grid.SelectedCells.Cast(Of DataGridViewCell)().GroupBy(Function(x) x.RowIndex).OrderBy(Function(x) x.Key)
                Dim c1 = If(wholeRows, -1, g.Min(Function(x) x.ColumnIndex))
                Dim n = If(wholeRows, -1, g.Max(Function(x) x.ColumnIndex) - c1 + 1)
                Dim last = sheet.Selections.LastOrDefault()
                If last IsNot Nothing AndAlso last.Row + last.RowCount = g.Key AndAlso last.Column = c1 AndAlso last.ColumnCount = n Then
                    last.RowCount += 1
                Else
                    sheet.Selections.Add(New CellRange(g.Key, c1, 1, n))
                End If
            Next
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs)
            If filling OrElse grid.CurrentCell Is Nothing OrElse ActiveSheet Is Nothing Then Return
            ActiveSheet.ActiveRowIndex = grid.CurrentCell.RowIndex
            ActiveSheet.ActiveColumnIndex = grid.CurrentCell.ColumnIndex
        End Sub

#End Region

#Region "Save and print"

        ''' <summary>A sheet's column header rows and cells' text, as rows of strings.</summary>
        Private Shared Function Lines(sheet As SheetView) As List(Of String())
            Dim result As New List(Of String())
            For r = 0 To sheet.ColumnHeader.RowCount - 1
                Dim rr = r
                result.Add(Enumerable.Range(0, sheet.ColumnCount).Select(Function(c) sheet.ColumnHeader.Cells(rr, c).Text).ToArray())
            Next
            For r = 0 To sheet.RowCount - 1
                Dim rr = r
                result.Add(Enumerable.Range(0, sheet.ColumnCount).Select(Function(c) sheet.Cells(rr, c).Text).ToArray())
            Next
            Return result
        End Function

        ''' <summary>Writes the sheets with their column headers as a workbook (.xls or .xlsx by the name),
        ''' or the active sheet as CSV for a .csv name.</summary>
        Public Function SaveExcel(fileName As String, includeHeaders As IncludeHeaders) As Boolean
            ' In this stub includeHeaders is never read: column header rows are always written and
            ' row headers never, and every cell is written as its text, whereas FarPoint Spread
            ' uses this flag to choose which headers are saved and keeps typed values.
            Dim ext = Path.GetExtension(fileName).ToLowerInvariant()
            If ext = ".csv" Then
                Dim csv = Lines(ActiveSheet).Select(Function(l) String.Join(",", l.Select(Function(t) If(t.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & t.Replace("""", """""") & """", t))))
                File.WriteAllLines(fileName, csv, System.Text.Encoding.UTF8)
                Return True
            End If
            Dim wb As NPOI.SS.UserModel.IWorkbook = If(ext = ".xls", CType(New NPOI.HSSF.UserModel.HSSFWorkbook, NPOI.SS.UserModel.IWorkbook), New NPOI.XSSF.UserModel.XSSFWorkbook)
            For Each sheet In Sheets
                Dim ws = wb.CreateSheet(If(sheet.SheetName <> "", sheet.SheetName, "Sheet" & (wb.NumberOfSheets + 1)))
                Dim rows = Lines(sheet)
                For r = 0 To rows.Count - 1
                    Dim row = ws.CreateRow(r)
                    For c = 0 To rows(r).Length - 1
                        If rows(r)(c) <> "" Then row.CreateCell(c).SetCellValue(rows(r)(c))
                    Next
                Next
                Dim top = sheet.ColumnHeader.RowCount
                For c = 0 To sheet.ColumnCount - 1
                    ws.SetColumnWidth(c, Math.Min(255 * 256, CInt(sheet.Columns.Get(c).Width * 256 / 7)))
                    ws.SetColumnHidden(c, Not sheet.Columns.Get(c).Visible)
                Next
                Dim merges = sheet.Spans.Select(Function(s) New CellRange(s.Row + top, s.Column, s.RowCount, s.ColumnCount)).ToList()
                For Each kv In sheet.ColumnHeader.Store.Items
                    merges.Add(New CellRange(CInt(kv.Key >> 20), CInt(kv.Key And &HFFFFF), kv.Value.RowSpan, kv.Value.ColumnSpan))
                Next
                For Each m In merges.Where(Function(x) x.RowCount * x.ColumnCount > 1)
                    ws.AddMergedRegion(New NPOI.SS.Util.CellRangeAddress(m.Row, m.Row + m.RowCount - 1, m.Column, m.Column + m.ColumnCount - 1))
                Next
            Next
            Using fs = File.Create(fileName)
                wb.Write(fs)
            End Using
            Return True
        End Function

        ''' <summary>Prints a sheet (-1: the active one) to its PrintInfo printer, its PrintInfo header on every page.</summary>
        Public Sub PrintSheet(sheet As Integer)
            Dim sv = If(sheet < 0, ActiveSheet, Sheets(sheet))
            Using doc As New PrintDocument
                doc.DocumentName = sv.SheetName
                If sv.PrintInfo.Printer <> "" Then doc.PrinterSettings.PrinterName = sv.PrintInfo.Printer
                If sv.PrintInfo.Orientation = PrintOrientation.Landscape Then
                    If Type.GetType("Mono.Runtime") Is Nothing Then
                        doc.DefaultPageSettings.Landscape = True
                    Else ' Mono turns the pages after the first of a landscape document; a turned paper prints them all alike
                        Dim paper = doc.DefaultPageSettings.PaperSize
                        doc.DefaultPageSettings.PaperSize = New PaperSize(paper.PaperName, paper.Height, paper.Width)
                    End If
                End If
                Dim printer As New SheetPrinter(sv, Font)
                AddHandler doc.PrintPage, AddressOf printer.PrintPage
                doc.Print()
            End Using
        End Sub

#End Region

    End Class

End Namespace
