' Stand-in for FarPoint.Win.Spread's sheet model (SheetView, Cell, Column, headers, CellRange): what jalteTix's src uses.

Namespace FarPoint.Win.Spread

    Public Enum NonEmptyItemFlag
        Data
    End Enum

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Top
        Center
    End Enum

    Public Enum OperationMode
        Normal
        [ReadOnly]
        ExtendedSelect
    End Enum

    ''' <summary>What one cell holds.</summary>
    Friend Class CellData
        Public Value As Object
        Public Tag As Object
        Public CellType As BaseCellType
        Public ForeColor As Color
        Public HAlign As CellHorizontalAlignment
        Public VAlign As CellVerticalAlignment
        Public Locked As Boolean?
        Public RowSpan As Integer = 1
        Public ColumnSpan As Integer = 1
    End Class

    ''' <summary>Cells of a sheet or of its column header, by row and column.</summary>
    Friend Class CellStore
        Public ReadOnly Items As New Dictionary(Of Long, CellData)

        Public Shared Function Key(row As Integer, col As Integer) As Long
            Return (CLng(row) << 20) Or col
        End Function

        Public Function Find(row As Integer, col As Integer) As CellData
            Dim d As CellData = Nothing
            Items.TryGetValue(Key(row, col), d)
            Return d
        End Function

        Public Function GetOrAdd(row As Integer, col As Integer) As CellData
            Dim d = Find(row, col)
            If d Is Nothing Then
                d = New CellData
                Items(Key(row, col)) = d
            End If
            Return d
        End Function

        ''' <summary>Drops the rows from row on; with count > 0 removes that many and moves the rest up.</summary>
        Public Sub RemoveRows(row As Integer, count As Integer)
            For Each k In Items.Keys.ToList()
                Dim r = CInt(k >> 20), c = CInt(k And &HFFFFF)
                If r < row Then Continue For
                Dim d = Items(k)
                Items.Remove(k)
                If count > 0 AndAlso r >= row + count Then Items(Key(r - count, c)) = d
            Next
        End Sub
    End Class

    ''' <summary>A cell or a block of cells; setting a property sets it on every cell of the block.</summary>
    Public Class Cell
        Private ReadOnly sheet As SheetView
        Private ReadOnly store As CellStore
        Private ReadOnly r1, c1, r2, c2 As Integer

        Friend Sub New(sheet As SheetView, store As CellStore, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.sheet = sheet : Me.store = store
            Me.r1 = r1 : Me.c1 = c1 : Me.r2 = r2 : Me.c2 = c2
        End Sub

        Private Function Top() As CellData
            Return If(store.Find(r1, c1), New CellData)
        End Function

        Private Sub SetAll(action As Action(Of CellData))
            For r = r1 To r2
                For c = c1 To c2
                    action(store.GetOrAdd(r, c))
                    sheet.RaiseChanged(If(store Is sheet.Data, r, -1), c)
                Next
            Next
        End Sub

        Public Property Value As Object
            Get
                Return Top().Value
            End Get
            Set(v As Object)
                SetAll(Sub(d) d.Value = v)
            End Set
        End Property

        Public Property Text As String
            Get
                Dim v = Top().Value
                If v Is Nothing OrElse TypeOf v Is Image Then Return ""
                Return Convert.ToString(v)
            End Get
            Set(v As String)
                SetAll(Sub(d) d.Value = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return Top().Tag
            End Get
            Set(v As Object)
                SetAll(Sub(d) d.Tag = v)
            End Set
        End Property

        ''' <summary>The cell's own type, else its column's.</summary>
        Public Property CellType As BaseCellType
            Get
                Dim t = Top().CellType
                If t Is Nothing AndAlso store Is sheet.Data AndAlso c1 < sheet.Columns.Count Then t = sheet.Columns.Get(c1).CellType
                Return t
            End Get
            Set(v As BaseCellType)
                SetAll(Sub(d) d.CellType = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return Top().ForeColor
            End Get
            Set(v As Color)
                SetAll(Sub(d) d.ForeColor = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Top().HAlign
            End Get
            Set(v As CellHorizontalAlignment)
                SetAll(Sub(d) d.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Top().VAlign
            End Get
            Set(v As CellVerticalAlignment)
                SetAll(Sub(d) d.VAlign = v)
            End Set
        End Property

        ''' <summary>The cell's own setting, else its column's.</summary>
        Public Property Locked As Boolean
            Get
                Dim l = Top().Locked
                If l.HasValue Then Return l.Value
                Return store Is sheet.Data AndAlso c1 < sheet.Columns.Count AndAlso sheet.Columns.Get(c1).Locked
            End Get
            Set(v As Boolean)
                SetAll(Sub(d) d.Locked = v)
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Return Top().RowSpan
            End Get
            Set(v As Integer)
                SetAll(Sub(d) d.RowSpan = v)
            End Set
        End Property

        Public Property ColumnSpan As Integer
            Get
                Return Top().ColumnSpan
            End Get
            Set(v As Integer)
                SetAll(Sub(d) d.ColumnSpan = v)
            End Set
        End Property
    End Class

    Public Class Cells
        Private ReadOnly sheet As SheetView
        Private ReadOnly store As CellStore

        Friend Sub New(sheet As SheetView, store As CellStore)
            Me.sheet = sheet : Me.store = store
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(sheet, store, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(sheet, store, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    Public Class Column
        Private ReadOnly sheet As SheetView
        Private _width As Single = 60
        Private _visible As Boolean = True
        Private _cellType As BaseCellType

        Friend Sub New(sheet As SheetView, index As Integer)
            Me.sheet = sheet : Me.Index = index
        End Sub

        Public ReadOnly Property Index As Integer
        Public Property Tag As Object
        Public Property Locked As Boolean
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment

        ''' <summary>The text of the column header's last row.</summary>
        Public Property Label As String
            Get
                Return sheet.ColumnHeader.Cells(sheet.ColumnHeader.RowCount - 1, Index).Text
            End Get
            Set(v As String)
                sheet.ColumnHeader.Cells(sheet.ColumnHeader.RowCount - 1, Index).Text = v
            End Set
        End Property

        Public Property Width As Single
            Get
                Return _width
            End Get
            Set(v As Single)
                _width = v : sheet.RaiseChanged(-1, -1)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v : sheet.RaiseChanged(-1, -1)
            End Set
        End Property

        Public Property CellType As BaseCellType
            Get
                Return _cellType
            End Get
            Set(v As BaseCellType)
                _cellType = v : sheet.RaiseChanged(-1, -1)
            End Set
        End Property
    End Class

    Public Class Columns
        Private ReadOnly sheet As SheetView
        Friend ReadOnly List As New List(Of Column)

        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub

        Friend Sub Resize(count As Integer)
            While List.Count < count
                List.Add(New Column(sheet, List.Count))
            End While
            If List.Count > count Then List.RemoveRange(count, List.Count - count)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return List(index)
        End Function

        ''' <summary>The column whose Tag is this text.</summary>
        Default Public ReadOnly Property Item(tag As String) As Column
            Get
                Return List.FirstOrDefault(Function(c) c.Tag IsNot Nothing AndAlso CStr(c.Tag) = tag)
            End Get
        End Property
    End Class

    ''' <summary>A header row (height only) and the designer's row defaults.</summary>
    Public Class Row
        Public Property Height As Single = 20
        Public Property VisualStyles As VisualStyles
        Public Property Resizable As Boolean = True
    End Class

    Public Class Rows
        Private ReadOnly list As New List(Of Row)
        Public ReadOnly Property [Default] As New Row

        Public Function [Get](index As Integer) As Row
            While list.Count <= index
                list.Add(New Row)
            End While
            Return list(index)
        End Function
    End Class

    ''' <summary>Row header, column header and footer parts of a sheet.</summary>
    Public Class SheetHeader
        Private ReadOnly sheet As SheetView
        Private _rowCount As Integer = 1
        Friend ReadOnly Store As New CellStore

        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
            Cells = New Cells(sheet, Store)
        End Sub

        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property Rows As New Rows
        Public ReadOnly Property Columns As New Rows
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Public Property Visible As Boolean = True

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(v As Integer)
                _rowCount = v : sheet.RaiseChanged(-1, -1)
            End Set
        End Property

        ''' <summary>The header rows' texts of a column, covered span cells left out.</summary>
        Friend Function Caption(col As Integer) As String
            Dim parts As New List(Of String)
            For row = 0 To RowCount - 1
                Dim r = row
                Dim covered = Store.Items.Any(Function(kv) kv.Value.ColumnSpan > 1 AndAlso CInt(kv.Key >> 20) = r AndAlso
                    CInt(kv.Key And &HFFFFF) < col AndAlso CInt(kv.Key And &HFFFFF) + kv.Value.ColumnSpan > col)
                Dim t = Trim(Cells(r, col).Text)
                If Not covered AndAlso t <> "" Then parts.Add(t)
            Next
            Return String.Join(vbLf, parts)
        End Function
    End Class

    Public Class SheetView
        Implements ISupportInitialize

        Private _rowCount, _columnCount As Integer
        Friend ReadOnly Data As New CellStore
        Friend ReadOnly Spans As New List(Of CellRange)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Integer)
        Friend Selections As New List(Of CellRange)

        ''' <summary>Raised on a change: a data cell's row and column, or -1, -1 for anything else.</summary>
        Friend Event Changed(row As Integer, col As Integer)

        Public Sub New()
            Reset()
        End Sub

        Friend Sub RaiseChanged(row As Integer, col As Integer)
            RaiseEvent Changed(row, col)
        End Sub

        Public Sub Reset()
            Data.Items.Clear() : Spans.Clear() : RowHeights.Clear() : Selections.Clear()
            Cells = New Cells(Me, Data)
            Columns = New Columns(Me)
            ColumnHeader = New SheetHeader(Me)
            RowHeader = New SheetHeader(Me)
            ColumnFooter = New SheetHeader(Me)
            FilterBar = New SheetHeader(Me)
            PrintInfo = New PrintInfo
            _rowCount = 0 : _columnCount = 0
            RaiseChanged(-1, -1)
        End Sub

        Public Property Cells As Cells
        Public Property Columns As Columns
        Public Property ColumnHeader As SheetHeader
        Public Property RowHeader As SheetHeader
        Public Property ColumnFooter As SheetHeader
        Public Property FilterBar As SheetHeader
        Public Property PrintInfo As PrintInfo
        Public Property SheetName As String = ""
        Public Property Protect As Boolean = True
        Public Property OperationMode As OperationMode
        Public Property SelectionUnit As SelectionUnit
        Public Property SelectionPolicy As SelectionPolicy
        Public Property ActiveRowIndex As Integer
        Public Property ActiveColumnIndex As Integer

        ' Designer-only settings, kept as set.
        Public Property ReferenceStyle As ReferenceStyle
        Public Property ActiveSkin As SpreadSkin
        Public Property GrayAreaBackColor As Color
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Public ReadOnly Property FilterBarHeaderStyle As New StyleInfo
        Public ReadOnly Property SheetCornerStyle As New StyleInfo
        Public ReadOnly Property ColumnFooterSheetCornerStyle As New StyleInfo

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(v As Integer)
                If v < _rowCount Then
                    Data.RemoveRows(v, 0)
                    Spans.RemoveAll(Function(s) s.Row >= v)
                End If
                _rowCount = v
                RaiseChanged(-1, -1)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _columnCount
            End Get
            Set(v As Integer)
                _columnCount = v
                Columns.Resize(v)
                RaiseChanged(-1, -1)
            End Set
        End Property

        Public Sub ClearRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, dataOnly As Boolean)
            For r = row To row + rowCount - 1
                For c = column To column + columnCount - 1
                    Dim d = Data.Find(r, c)
                    If d Is Nothing Then Continue For
                    If dataOnly Then d.Value = Nothing Else Data.Items.Remove(CellStore.Key(r, c))
                Next
            Next
            RaiseChanged(-1, -1)
        End Sub

        Public Sub RemoveRows(row As Integer, count As Integer)
            Data.RemoveRows(row, count)
            Spans.RemoveAll(Function(s) s.Row >= row AndAlso s.Row < row + count)
            For Each s In Spans.Where(Function(x) x.Row >= row + count)
                s.Row -= count
            Next
            _rowCount = Math.Max(0, _rowCount - count)
            RaiseChanged(-1, -1)
        End Sub

        ''' <summary>The last row holding a value, -1 when there is none.</summary>
        Public Function GetLastNonEmptyRow(flag As NonEmptyItemFlag) As Integer
            ' The flag argument is ignored and only cell values are checked, with an empty string
            ' counted as empty; in the library, the NonEmptyItemFlag chooses which kind of item
            ' makes a row count as non-empty.
            Dim last = -1
            For Each kv In Data.Items
                Dim v = kv.Value.Value
                If v IsNot Nothing AndAlso Not (TypeOf v Is String AndAlso CStr(v) = "") Then last = Math.Max(last, CInt(kv.Key >> 20))
            Next
            Return last
        End Function

        Public Sub SetRowHeight(row As Integer, height As Integer)
            RowHeights(row) = height
            RaiseChanged(-1, -1)
        End Sub

        Friend Function GetRowHeight(row As Integer) As Integer
            Dim h As Integer
            If RowHeights.TryGetValue(row, h) Then Return h
            Return 20
        End Function

        ''' <summary>The height that shows the row's wrapped text whole.</summary>
        Public Function GetPreferredRowHeight(row As Integer) As Single
            Dim h = 20
            For c = 0 To ColumnCount - 1
                Dim t = Cells(row, c).Text
                If t = "" Then Continue For
                Dim sz = TextRenderer.MeasureText(t, Control.DefaultFont, New Size(CInt(Columns.Get(c).Width), 0), TextFormatFlags.WordBreak)
                h = Math.Max(h, sz.Height + 6)
            Next
            Return h
        End Function

        ''' <summary>Joins a block; a block it overlaps is dropped first.</summary>
        Public Sub AddSpanCell(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Dim n As New CellRange(row, column, rowCount, columnCount)
            Spans.RemoveAll(Function(s) s.Row < row + rowCount AndAlso row < s.Row + s.RowCount AndAlso
                s.Column < column + columnCount AndAlso column < s.Column + s.ColumnCount)
            Spans.Add(n)
            RaiseChanged(-1, -1)
        End Sub

        ''' <summary>The block holding this cell, Nothing outside any.</summary>
        Public Function GetSpanCell(row As Integer, column As Integer) As CellRange
            Return Spans.FirstOrDefault(Function(s) s.Contains(row, column))
        End Function

        Public Sub SetActiveCell(row As Integer, column As Integer)
            ActiveRowIndex = row : ActiveColumnIndex = column
            Selections.Clear()
            RaiseChanged(-2, -2)
        End Sub

        Public Function GetSelections() As CellRange()
            Return Selections.ToArray()
        End Function

        Public Function GetSelection(index As Integer) As CellRange
            Return Selections(index)
        End Function

        Public ReadOnly Property SelectionCount As Integer
            Get
                Return Selections.Count
            End Get
        End Property

        Public Function IsSelected(row As Integer, column As Integer) As Boolean
            Return Selections.Any(Function(s) s.Contains(row, column))
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RaiseChanged(-1, -1)
        End Sub
    End Class

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum

    Public Enum SelectionUnit
        Cell
        Row
    End Enum

    Public Enum SelectionPolicy
        MultiRange
    End Enum

    Public Enum IncludeHeaders
        BothCustomOnly
    End Enum

    ''' <summary>A block of cells; a Column or ColumnCount of -1 means whole rows.</summary>
    Public Class CellRange
        Public Property Row As Integer
        Public Property Column As Integer
        Public Property RowCount As Integer
        Public Property ColumnCount As Integer

        Public Sub New(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            Me.Row = row : Me.Column = column : Me.RowCount = rowCount : Me.ColumnCount = columnCount
        End Sub

        Friend Function Contains(r As Integer, c As Integer) As Boolean
            Return r >= Row AndAlso r < Row + RowCount AndAlso (Column < 0 OrElse (c >= Column AndAlso c < Column + ColumnCount))
        End Function
    End Class

End Namespace
