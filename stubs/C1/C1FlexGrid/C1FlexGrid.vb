' Stand-in for ComponentOne's C1FlexGrid control (namespace C1.Win.C1FlexGrid), which no package
' registry serves. Written from the project's own calls: a grid that holds and shows its cells,
' finds columns by name in any letter case, inserts subtotal rows (average, sample standard
' deviation) above each group, sorts, outlines, styles and selects rows, lets a cell be edited, and
' saves itself as a spreadsheet (SpreadsheetML .xls) or as tab-separated text.
'
' Columns come from the ColumnInfo property, set from the resx by ApplyResources: one entry per
' column, entries separated by ";", fields by ",":  Name[,Caption[,Width[,Format[,List]]]]
' Caption defaults to the name; Width is in pixels (default 60, 0 hides the column); Format is a
' VB Format string for numbers (e.g. 0.0); List is the choices of an edited cell, separated by "|".
' Row 0 is the header row (Rows.Fixed = 1) and holds the captions; column 0 is fixed (Cols.Fixed = 1)
' unless the code sets another count.
Imports System.ComponentModel
Imports System.IO

Public Class C1FlexGrid
    Inherits Control
    Implements ISupportInitialize

    Private ReadOnly _rows As RowCollection
    Private ReadOnly _cols As ColumnCollection
    Private ReadOnly _tree As GridTree
    Private _styles As New CellStyleCollection(Nothing)
    Private _row As Integer = -1, _rowSel As Integer = -1, _col As Integer = -1
    Private _top As Integer, _left As Integer, _mouseRow As Integer = -1
    Private ReadOnly vs As New VScrollBar(), hs As New HScrollBar()
    Private editor As Control

    Public Event CellChanged(ByVal sender As Object, ByVal e As RowColEventArgs)

    Public Sub New()
        _rows = New RowCollection(Me)
        _cols = New ColumnCollection(Me)
        _tree = New GridTree(Me)
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
        vs.Dock = DockStyle.Right
        hs.Dock = DockStyle.Bottom
        vs.Visible = False
        hs.Visible = False
        AddHandler vs.Scroll, Sub() TopRow = ScrollRows()(vs.Value)
        AddHandler hs.Scroll, Sub()
                                  _left = hs.Value
                                  Invalidate()
                              End Sub
        Controls.Add(vs)
        Controls.Add(hs)
        Rows.Count = 1
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

#Region "Designer properties"
    ''' <summary>
    ''' AllowDragging, AllowResizing, AllowSorting, FocusRect, KeyActionEnter, SelectionMode and
    ''' ShowSort are kept but never read. Unlike C1FlexGrid, this grid never sorts on a header click
    ''' and never lets columns be resized or dragged, whatever these are set to.
    ''' </summary>
    Public Property AllowDragging As AllowDraggingEnum
    Public Property AllowEditing As Boolean = True
    Public Property AllowResizing As AllowResizingEnum
    Public Property AllowSorting As AllowSortingEnum
    Public Property FocusRect As FocusRectEnum
    Public Property KeyActionEnter As KeyActionEnum
    Public Property SelectionMode As SelectionModeEnum
    Public Property ShowSort As Boolean
    Public Property HighLight As HighLightEnum
    Public Property ScrollBars As ScrollBars = ScrollBars.Both

    Public ReadOnly Property Rows() As RowCollection
        Get
            Return _rows
        End Get
    End Property

    Public ReadOnly Property Cols() As ColumnCollection
        Get
            Return _cols
        End Get
    End Property

    Public ReadOnly Property Tree() As GridTree
        Get
            Return _tree
        End Get
    End Property

    Public Property Styles() As CellStyleCollection
        Get
            Return _styles
        End Get
        Set(ByVal value As CellStyleCollection)
            _styles = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The columns, in the format given at the top of this file.</summary>
    Public Property ColumnInfo() As String
        Get
            Return String.Join(";", _cols.List.Select(Function(c) String.Join(",", c.Name, c.Caption, CStr(If(c.Visible, c.Width, 0)), c.Format, c.ComboList)))
        End Get
        Set(ByVal value As String)
            _cols.List.Clear()
            If _rows.Count = 0 Then _rows.Count = 1
            For Each entry As String In value.Split(";"c)
                If entry.Trim() = "" Then Continue For
                Dim f() As String = (entry.Trim() & ",,,,").Split(","c)
                Dim c As New Column(Me)
                c.Name = f(0).Trim()
                If f(2).Trim() <> "" Then c.Width = CInt(f(2))
                If c.Width = 0 Then c.Visible = False
                c.Format = f(3).Trim()
                c.ComboList = f(4).Trim()
                _cols.List.Add(c)
                _rows(0).Cells(c) = If(f(1).Trim() = "", c.Name, f(1).Trim())
            Next
            RowsChanged()
        End Set
    End Property
#End Region

#Region "Cells"
    Private Function ColumnAt(ByVal col As Integer) As Column
        Return _cols.List(col)
    End Function

    Private Function ColumnAt(ByVal name As String) As Column
        Dim c As Column = _cols(name)
        If c Is Nothing Then Throw New ArgumentException("No column named " & name)
        Return c
    End Function

    Private Shared Function Value(ByVal r As Row, ByVal c As Column) As Object
        Dim v As Object = Nothing
        r.Cells.TryGetValue(c, v)
        Return v
    End Function

    Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
        Return Value(_rows(row), ColumnAt(col))
    End Function

    Public Function GetData(ByVal row As Integer, ByVal colName As String) As Object
        Return Value(_rows(row), ColumnAt(colName))
    End Function

    Public Function GetData(ByVal row As Long, ByVal colName As String) As Object
        Return GetData(CInt(row), colName)
    End Function

    Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
        Dim c As Column = ColumnAt(col)
        If value Is Nothing Then _rows(row).Cells.Remove(c) Else _rows(row).Cells(c) = value
        Invalidate()
        RaiseEvent CellChanged(Me, New RowColEventArgs(row, col))
    End Sub

    Public Sub SetData(ByVal row As Integer, ByVal colName As String, ByVal value As Object)
        SetData(row, ColumnAt(colName).Index, value)
    End Sub

    ''' <summary>The columns have no data type here, so the value is kept as it is given.</summary>
    Public Sub SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object, ByVal coerce As Boolean)
        SetData(row, col, value)
    End Sub

    Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
        Get
            Return GetData(row, col)
        End Get
        Set(ByVal value As Object)
            SetData(row, col, value)
        End Set
    End Property

    Default Public Property Item(ByVal row As Integer, ByVal colName As String) As Object
        Get
            Return GetData(row, colName)
        End Get
        Set(ByVal value As Object)
            SetData(row, colName, value)
        End Set
    End Property

    ''' <summary>The cell as shown: numbers in the column's Format, other values as text.</summary>
    Friend Function DisplayText(ByVal row As Integer, ByVal col As Integer) As String
        Dim v As Object = GetData(row, col)
        If v Is Nothing Then Return ""
        Dim fmt As String = ColumnAt(col).Format
        If fmt <> "" AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then Return Format(v, fmt)
        Return CStr(v)
    End Function

    Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
        _rows(row).CellStyles(ColumnAt(col)) = style
        Invalidate()
    End Sub

    Public Function GetCellRange(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer) As CellRange
        Return New CellRange(Me, r1, c1, r2, c2)
    End Function

    ''' <summary>The look of a cell, without the selection: Normal, then Fixed for header cells or
    ''' Subtotal0.. for node rows, then the cell's own style.</summary>
    Friend Sub CellLook(ByVal row As Integer, ByVal col As Integer, ByRef back As Color, ByRef fore As Color, ByRef font As Font)
        back = BackColor
        fore = ForeColor
        font = Me.Font
        Dim r As Row = _rows(row)
        Dim own As CellStyle = Nothing
        r.CellStyles.TryGetValue(ColumnAt(col), own)
        Dim kind As String = If(row < _rows.Fixed OrElse col < _cols.Fixed, "Fixed", If(r.IsNode, "Subtotal" & r.Level, ""))
        If kind = "Fixed" Then back = SystemColors.Control
        For Each s As CellStyle In {_styles.Item("Normal"), _styles.Item(kind), own}
            If s Is Nothing Then Continue For
            If Not s.BackColor.IsEmpty Then back = s.BackColor
            If Not s.ForeColor.IsEmpty Then fore = s.ForeColor
            If s.Font IsNot Nothing Then font = s.Font
        Next
    End Sub

    Friend Function RowHeight(ByVal row As Integer) As Integer
        Dim h As Integer = _rows(row).Height
        Return If(h >= 0, h, Font.Height + 4)
    End Function

    Friend Function ColWidth(ByVal col As Integer) As Integer
        Return _cols.List(col).Width
    End Function

    ''' <summary>Rows that are shown (the header and the rows that the outline leaves open).</summary>
    Friend Function VisibleRows() As List(Of Integer)
        Return Enumerable.Range(0, _rows.Count).Where(Function(r) _rows(r).Visible).ToList()
    End Function

    Friend Function VisibleCols() As List(Of Integer)
        Return Enumerable.Range(0, _cols.Count).Where(Function(c) _cols.List(c).Visible AndAlso _cols.List(c).Width > 0).ToList()
    End Function

    Public Sub AutoSizeRow(ByVal row As Integer)
        Dim h As Integer = Font.Height + 4
        For Each c As Integer In VisibleCols()
            Dim back, fore As Color, f As Font = Nothing
            CellLook(row, c, back, fore, f)
            h = Math.Max(h, TextRenderer.MeasureText(DisplayText(row, c), f).Height + 4)
        Next
        _rows(row).Height = h
    End Sub
#End Region

#Region "Subtotals, sorting, rows"
    ''' <summary>Clear removes the rows that Subtotal inserted and opens the outline.</summary>
    Public Sub Subtotal(ByVal aggregate As AggregateEnum)
        _rows.List.RemoveAll(Function(r) r.IsNode)
        For Each r As Row In _rows.List
            r.Visible = True
        Next
        RowsChanged()
    End Sub

    ''' <summary>
    ''' For each run of data rows with equal values in columns groupFrom to groupTo, puts the
    ''' aggregate of column totalOn into a node row of level groupOn just above the run. A node row
    ''' already there is used again, so that calls for several columns fill one row per group. The
    ''' node row's tree column (else groupFrom) gets the caption, with {0} the group's value.
    ''' </summary>
    Public Sub Subtotal(ByVal aggregate As AggregateEnum, ByVal groupOn As Integer, ByVal groupFrom As Integer, ByVal groupTo As Integer, ByVal totalOn As Integer, ByVal caption As String)
        If aggregate = AggregateEnum.Clear Then
            Subtotal(aggregate)
            Return
        End If
        Dim groupCols As List(Of Column) = _cols.List.GetRange(groupFrom, groupTo - groupFrom + 1)
        Dim key = Function(r As Row) String.Join(vbTab, groupCols.Select(Function(c) CStr(Value(r, c))))
        Dim i As Integer = _rows.Fixed
        While i < _rows.Count
            If _rows(i).IsNode Then
                i += 1
                Continue While
            End If
            Dim first As Row = _rows(i)
            Dim group As New List(Of Row)
            While i < _rows.Count
                If Not _rows(i).IsNode Then
                    If key(_rows(i)) <> key(first) Then Exit While
                    group.Add(_rows(i))
                End If
                i += 1
            End While
            Dim at As Integer = _rows.List.IndexOf(first)
            Dim node As Row = If(at > _rows.Fixed, _rows(at - 1), Nothing)
            If node Is Nothing OrElse Not node.IsNode OrElse node.Level <> groupOn Then
                node = New Row(Me) With {.IsNode = True, .Level = groupOn}
                _rows.List.Insert(at, node)
                i += 1
            End If
            node.Cells(_cols.List(If(_tree.Column >= 0, _tree.Column, groupFrom))) = String.Format(caption, Value(first, groupCols(0)))
            Dim total As Column = _cols.List(totalOn)
            Dim values As List(Of Double) = group.Select(Function(r) Value(r, total)).Where(Function(v) v IsNot Nothing AndAlso IsNumeric(v)).Select(Function(v) CDbl(v)).ToList()
            node.Cells.Remove(total)
            If values.Count > 0 Then
                Dim avg As Double = values.Average()
                ' Only Average gets its own result. Every other aggregate, Sum, Count and Max
                ' included, gets the sample standard deviation of the else branch, whereas
                ' C1FlexGrid computes the aggregate that was named.
                If aggregate = AggregateEnum.Average Then
                    node.Cells(total) = avg
                Else
                    node.Cells(total) = If(values.Count < 2, 0.0, Math.Sqrt(values.Sum(Function(v) (v - avg) ^ 2) / (values.Count - 1)))
                End If
            End If
        End While
        RowsChanged()
    End Sub

    ''' <summary>Sorts the rows below the header on columns col1 to col2, numbers as numbers.</summary>
    Public Sub Sort(ByVal flags As SortFlags, ByVal col1 As Integer, ByVal col2 As Integer)
        ' The flags argument is never read, so the rows always end up in ascending order, even for
        ' SortFlags.Descending, which C1FlexGrid honors.
        Dim keys As List(Of Column) = _cols.List.GetRange(col1, col2 - col1 + 1)
        Dim body As List(Of Row) = _rows.List.Skip(_rows.Fixed).ToList()
        Dim compare As Comparison(Of Row) = Function(a, b)
                                                For Each c As Column In keys
                                                    Dim x As Object = Value(a, c), y As Object = Value(b, c)
                                                    Dim d As Integer
                                                    If x Is Nothing OrElse y Is Nothing Then
                                                        d = If(x Is Nothing, 0, 1) - If(y Is Nothing, 0, 1)
                                                    ElseIf IsNumeric(x) AndAlso IsNumeric(y) Then
                                                        d = CDbl(x).CompareTo(CDbl(y))
                                                    Else
                                                        d = String.Compare(CStr(x), CStr(y), StringComparison.CurrentCultureIgnoreCase)
                                                    End If
                                                    If d <> 0 Then Return d
                                                Next
                                                Return 0
                                            End Function
        body = body.OrderBy(Function(r) r, Comparer(Of Row).Create(compare)).ToList()
        _rows.List.RemoveRange(_rows.Fixed, body.Count)
        _rows.List.AddRange(body)
        RowsChanged()
    End Sub

    Public Sub RemoveItem(ByVal row As Integer)
        _rows.List.RemoveAt(row)
        RowsChanged()
    End Sub

    ''' <summary>Keeps the selection and the first row shown within the rows there are.</summary>
    Friend Sub RowsChanged()
        Dim last As Integer = _rows.Count - 1
        If _row < _rows.Fixed AndAlso last >= _rows.Fixed Then
            _row = _rows.Fixed
            _rowSel = _row
            _col = _cols.Fixed
        End If
        _row = Math.Min(_row, last)
        _rowSel = Math.Min(_rowSel, last)
        _top = Math.Max(Math.Min(_top, last), _rows.Fixed)
        UpdateScrollBars()
        Invalidate()
    End Sub
#End Region

#Region "Selection"
    Public Property Row() As Integer
        Get
            Return _row
        End Get
        Set(ByVal value As Integer)
            _row = value
            _rowSel = value
            ShowRow(value)
        End Set
    End Property

    Public Property RowSel() As Integer
        Get
            Return _rowSel
        End Get
        Set(ByVal value As Integer)
            _rowSel = value
            Invalidate()
        End Set
    End Property

    Public Property Col() As Integer
        Get
            Return _col
        End Get
        Set(ByVal value As Integer)
            _col = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The first row shown below the header.</summary>
    Public Property TopRow() As Integer
        Get
            Return _top
        End Get
        Set(ByVal value As Integer)
            _top = Math.Max(_rows.Fixed, Math.Min(value, _rows.Count - 1))
            UpdateScrollBars()
            Invalidate()
        End Set
    End Property

    ''' <summary>The row under the mouse, or -1.</summary>
    Public ReadOnly Property MouseRow() As Integer
        Get
            Return _mouseRow
        End Get
    End Property

    Public Overloads Sub [Select](ByVal row As Integer, ByVal col As Integer)
        _col = col
        Me.Row = row
    End Sub

    Private Sub ShowRow(ByVal row As Integer)
        Dim shown As List(Of Integer) = ScrollRows()
        If row < _top Then
            _top = row
        Else
            While _top < row AndAlso RowY(row) + RowHeight(row) > BodyHeight()
                Dim k As Integer = shown.IndexOf(_top)
                If k < 0 OrElse k + 1 >= shown.Count Then Exit While
                _top = shown(k + 1)
            End While
        End If
        TopRow = _top
    End Sub
#End Region

#Region "Drawing and mouse"
    ''' <summary>Shown rows below the header.</summary>
    Private Function ScrollRows() As List(Of Integer)
        Return VisibleRows().Where(Function(r) r >= _rows.Fixed).ToList()
    End Function

    Private Function BodyHeight() As Integer
        Return ClientSize.Height - If(hs.Visible, hs.Height, 0)
    End Function

    ''' <summary>Rows on screen, top to bottom: the header, then shown rows from TopRow.</summary>
    Private Function ScreenRows() As List(Of Integer)
        Return VisibleRows().Where(Function(r) r < _rows.Fixed OrElse r >= _top).ToList()
    End Function

    ''' <summary>Columns on screen, left to right: fixed ones, then the rest from the scroll offset.</summary>
    Private Function ScreenCols() As List(Of Integer)
        Dim all As List(Of Integer) = VisibleCols()
        Return all.Where(Function(c) c < _cols.Fixed).Concat(all.Where(Function(c) c >= _cols.Fixed).Skip(_left)).ToList()
    End Function

    Private Function RowY(ByVal row As Integer) As Integer
        Dim y As Integer = 0
        For Each r As Integer In ScreenRows()
            If r = row Then Return y
            y += RowHeight(r)
        Next
        Return y
    End Function

    Private Function CellRect(ByVal row As Integer, ByVal col As Integer) As Rectangle
        Dim x As Integer = 0
        For Each c As Integer In ScreenCols()
            If c = col Then Exit For
            x += ColWidth(c)
        Next
        Return New Rectangle(x, RowY(row), ColWidth(col), RowHeight(row))
    End Function

    Private Sub UpdateScrollBars()
        Dim shown As List(Of Integer) = ScrollRows()
        Dim movable As Integer = VisibleCols().Where(Function(c) c >= _cols.Fixed).Count()
        Dim height As Integer = VisibleRows().Sum(Function(r) RowHeight(r))
        Dim width As Integer = VisibleCols().Sum(Function(c) ColWidth(c))
        vs.Visible = (ScrollBars And ScrollBars.Vertical) <> 0 AndAlso height > ClientSize.Height AndAlso shown.Count > 1
        hs.Visible = (ScrollBars And ScrollBars.Horizontal) <> 0 AndAlso width > ClientSize.Width AndAlso movable > 1
        If height <= ClientSize.Height Then _top = _rows.Fixed
        vs.Value = 0
        hs.Value = 0
        vs.Maximum = Math.Max(shown.Count - 1, 0)
        vs.LargeChange = 1
        vs.Value = Math.Max(shown.IndexOf(_top), 0)
        hs.Maximum = Math.Max(movable - 1, 0)
        hs.LargeChange = 1
        hs.Value = Math.Min(_left, hs.Maximum)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        UpdateScrollBars()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.Clear(BackColor)
        Dim lo As Integer = Math.Min(_row, _rowSel), hi As Integer = Math.Max(_row, _rowSel)
        Dim lit As Boolean = HighLight = HighLightEnum.Always OrElse (HighLight = HighLightEnum.WithFocus AndAlso Focused)
        Dim y As Integer = 0
        For Each r As Integer In ScreenRows()
            Dim x As Integer = 0
            Dim h As Integer = RowHeight(r)
            For Each c As Integer In ScreenCols()
                Dim w As Integer = ColWidth(c)
                Dim back, fore As Color, f As Font = Nothing
                CellLook(r, c, back, fore, f)
                If lit AndAlso r >= lo AndAlso r <= hi AndAlso r >= _rows.Fixed AndAlso c >= _cols.Fixed Then
                    Dim s As CellStyle = _styles.Item("Highlight")
                    back = If(s IsNot Nothing AndAlso Not s.BackColor.IsEmpty, s.BackColor, SystemColors.Highlight)
                    fore = If(s IsNot Nothing AndAlso Not s.ForeColor.IsEmpty, s.ForeColor, SystemColors.HighlightText)
                End If
                Dim rc As New Rectangle(x, y, w, h)
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, rc)
                End Using
                TextRenderer.DrawText(g, DisplayText(r, c), f, rc, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
                g.DrawRectangle(SystemPens.ControlDark, x, y, w - 1, h - 1)
                x += w
            Next
            y += h
            If y > ClientSize.Height Then Exit For
        Next
    End Sub

    Private Function HitRow(ByVal y As Integer) As Integer
        Dim top As Integer = 0
        For Each r As Integer In ScreenRows()
            If y >= top AndAlso y < top + RowHeight(r) Then Return r
            top += RowHeight(r)
        Next
        Return -1
    End Function

    Private Function HitCol(ByVal x As Integer) As Integer
        Dim left As Integer = 0
        For Each c As Integer In ScreenCols()
            If x >= left AndAlso x < left + ColWidth(c) Then Return c
            left += ColWidth(c)
        Next
        Return -1
    End Function

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        _mouseRow = HitRow(e.Y)
        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>A left click on a row selects it before MouseDown and Click are raised.</summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        _mouseRow = HitRow(e.Y)
        Focus()
        If e.Button = MouseButtons.Left AndAlso _mouseRow >= _rows.Fixed Then [Select](_mouseRow, Math.Max(HitCol(e.X), _cols.Fixed))
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        Dim shown As List(Of Integer) = ScrollRows()
        Dim k As Integer = shown.IndexOf(_top) - Math.Sign(e.Delta) * 3
        If shown.Count > 0 Then TopRow = shown(Math.Max(0, Math.Min(k, shown.Count - 1)))
        MyBase.OnMouseWheel(e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

    ''' <summary>A double click edits the cell: a list when its column has choices, else text.
    ''' The new value is set with SetData, which raises CellChanged.</summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        Dim r As Integer = _mouseRow, c As Integer = HitCol(PointToClient(MousePosition).X)
        If Not AllowEditing OrElse r < _rows.Fixed OrElse c < _cols.Fixed OrElse editor IsNot Nothing Then Return
        Dim old As String = DisplayText(r, c)
        Dim done = Sub(text As String)
                       If editor Is Nothing Then Return
                       Dim ed As Control = editor
                       editor = Nothing
                       Controls.Remove(ed)
                       ed.Dispose()
                       If text <> old Then SetData(r, c, text)
                   End Sub
        If ColumnAt(c).ComboList <> "" Then
            Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
            cb.Items.AddRange(ColumnAt(c).ComboList.Split("|"c))
            cb.SelectedItem = old
            AddHandler cb.SelectedIndexChanged, Sub() done(CStr(cb.SelectedItem))
            AddHandler cb.Leave, Sub() done(cb.Text)
            editor = cb
        Else
            Dim tb As New TextBox With {.Text = old}
            AddHandler tb.KeyDown, Sub(s, k)
                                       If k.KeyCode = Keys.Enter Then done(tb.Text)
                                       If k.KeyCode = Keys.Escape Then done(old)
                                   End Sub
            AddHandler tb.Leave, Sub() done(tb.Text)
            editor = tb
        End If
        editor.Bounds = CellRect(r, c)
        Controls.Add(editor)
        editor.Focus()
    End Sub
#End Region

#Region "Files"
    Private Function SavedCells(ByVal flags As FileFlags) As IEnumerable(Of IEnumerable(Of Integer()))
        Dim withFixed As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
        Return Enumerable.Range(If(withFixed, 0, _rows.Fixed), Math.Max(_rows.Count - If(withFixed, 0, _rows.Fixed), 0)).Select(
            Function(r) Enumerable.Range(If(withFixed, 0, _cols.Fixed), Math.Max(_cols.Count - If(withFixed, 0, _cols.Fixed), 0)).Select(Function(c) New Integer() {r, c}))
    End Function

    ''' <summary>Writes the cells as shown, a tab between cells and a line per row.</summary>
    Public Sub SaveGrid(ByVal fileName As String, ByVal format As FileFormatEnum, ByVal flags As FileFlags)
        ' The format argument is never read, so the file is always tab-separated text, even where
        ' C1FlexGrid would write another layout for that FileFormatEnum value, such as
        ' comma-separated text.
        File.WriteAllLines(fileName, SavedCells(flags).Select(Function(line) String.Join(vbTab, line.Select(Function(rc) DisplayText(rc(0), rc(1))))))
    End Sub

    ''' <summary>Writes an Excel 2003 XML workbook (SpreadsheetML) of one sheet: numbers as
    ''' numbers, everything else as text.</summary>
    Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String, ByVal flags As FileFlags)
        Dim x As New System.Text.StringBuilder()
        x.AppendLine("<?xml version=""1.0""?>")
        x.AppendLine("<?mso-application progid=""Excel.Sheet""?>")
        x.AppendLine("<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
        x.AppendLine("<Worksheet ss:Name=""" & Security.SecurityElement.Escape(sheetName) & """><Table>")
        For Each line In SavedCells(flags)
            x.Append("<Row>")
            For Each rc As Integer() In line
                Dim v As Object = GetData(rc(0), rc(1))
                If v Is Nothing Then
                    x.Append("<Cell/>")
                ElseIf Not TypeOf v Is String AndAlso IsNumeric(v) Then
                    x.Append("<Cell><Data ss:Type=""Number"">" & CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture) & "</Data></Cell>")
                Else
                    x.Append("<Cell><Data ss:Type=""String"">" & Security.SecurityElement.Escape(CStr(v)) & "</Data></Cell>")
                End If
            Next
            x.AppendLine("</Row>")
        Next
        x.AppendLine("</Table></Worksheet></Workbook>")
        File.WriteAllText(fileName, x.ToString())
    End Sub
#End Region
End Class
