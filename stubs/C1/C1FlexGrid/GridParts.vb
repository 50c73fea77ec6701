' Stand-in for ComponentOne's C1FlexGrid (namespace C1.Win.C1FlexGrid), which no package registry
' serves: the rows, columns, styles, outline tree and the enums and event arguments that the
' project's code uses, written from its calls. The control itself is in C1FlexGrid.vb.

Public Enum AggregateEnum
    Clear
    Average
    ''' <summary>Sample standard deviation (n - 1).</summary>
    Std
End Enum

Public Enum SortFlags
    Ascending = 1
End Enum

Public Enum HighLightEnum
    Always
    WithFocus
    Never
End Enum

Public Enum SelectionModeEnum
    [Default]
    Row
End Enum

Public Enum AllowDraggingEnum
    None
End Enum

Public Enum AllowResizingEnum
    None
End Enum

Public Enum AllowSortingEnum
    None
End Enum

Public Enum FocusRectEnum
    None
End Enum

Public Enum KeyActionEnum
    None
End Enum

<Flags()> Public Enum FileFlags
    None = 0
    IncludeFixedCells = 1
End Enum

Public Enum FileFormatEnum
    TextTab
End Enum

Public Class RowColEventArgs
    Inherits EventArgs
    Public ReadOnly Row As Integer
    Public ReadOnly Col As Integer
    Public Sub New(ByVal row As Integer, ByVal col As Integer)
        Me.Row = row
        Me.Col = col
    End Sub
End Class

''' <summary>A grid row: its cells (kept by column, so that moving a column keeps them), their
''' own styles, and, for a row that Subtotal inserted, the outline level.</summary>
Public Class Row
    Friend ReadOnly Cells As New Dictionary(Of Column, Object)
    Friend ReadOnly CellStyles As New Dictionary(Of Column, CellStyle)
    Friend IsNode As Boolean
    Friend Level As Integer
    Friend Visible As Boolean = True
    Private ReadOnly grid As C1FlexGrid
    Private _height As Integer = -1

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    ''' <summary>Height in pixels; -1 is the grid's default height.</summary>
    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal value As Integer)
            _height = value
            grid.Invalidate()
        End Set
    End Property
End Class

''' <summary>A grid column. Its caption is the cell of the header row (row 0).</summary>
Public Class Column
    Friend Name As String = ""
    Friend Width As Integer = 60
    Friend Format As String = ""
    Friend ComboList As String = ""
    Private _visible As Boolean = True
    Private ReadOnly grid As C1FlexGrid

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
            grid.Invalidate()
        End Set
    End Property

    Public ReadOnly Property Index() As Integer
        Get
            Return grid.Cols.List.IndexOf(Me)
        End Get
    End Property

    Public Property Caption() As String
        Get
            If grid.Rows.Count = 0 Then Return ""
            Return CStr(grid.GetData(0, Index))
        End Get
        Set(ByVal value As String)
            If grid.Rows.Count > 0 Then grid.Rows(0).Cells(Me) = value
            grid.Invalidate()
        End Set
    End Property
End Class

Public Class RowCollection
    Friend ReadOnly List As New List(Of Row)
    Friend Fixed As Integer = 1
    Private ReadOnly grid As C1FlexGrid

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    ''' <summary>Setting it adds empty rows at the end or removes the last ones.</summary>
    Public Property Count() As Integer
        Get
            Return List.Count
        End Get
        Set(ByVal value As Integer)
            While List.Count < value
                List.Add(New Row(grid))
            End While
            If List.Count > value Then List.RemoveRange(Math.Max(value, 0), List.Count - Math.Max(value, 0))
            grid.RowsChanged()
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Row
        Get
            Return List(index)
        End Get
    End Property
End Class

Public Class ColumnCollection
    Friend ReadOnly List As New List(Of Column)
    Private _fixed As Integer = 1
    Private ReadOnly grid As C1FlexGrid

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public Property Fixed() As Integer
        Get
            Return _fixed
        End Get
        Set(ByVal value As Integer)
            _fixed = value
            grid.Invalidate()
        End Set
    End Property

    ''' <summary>The column of that name in any letter case, or Nothing.</summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Column
        Get
            Return List.Find(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    ''' <summary>Takes the column at index from out and puts it in at index [to].</summary>
    Public Sub Move(ByVal from As Integer, ByVal [to] As Integer)
        Dim c As Column = List(from)
        List.RemoveAt(from)
        List.Insert([to], c)
        grid.Invalidate()
    End Sub
End Class

''' <summary>The outline of the rows that Subtotal inserts.</summary>
Public Class GridTree
    ''' <summary>The column that holds the node rows' captions.</summary>
    Public Column As Integer = -1
    Private ReadOnly grid As C1FlexGrid

    Friend Sub New(ByVal grid As C1FlexGrid)
        Me.grid = grid
    End Sub

    ''' <summary>Shows the node rows down to the level given and hides the rows below them:
    ''' Show(0) leaves one row per group, Show(1) shows the data rows too.</summary>
    Public Sub Show(ByVal level As Integer)
        Dim dataLevel As Integer = 0
        For Each r As Row In grid.Rows.List
            If r.IsNode Then dataLevel = Math.Max(dataLevel, r.Level + 1)
        Next
        For Each r As Row In grid.Rows.List
            r.Visible = If(r.IsNode, r.Level <= level, level >= dataLevel)
        Next
        grid.RowsChanged()
    End Sub
End Class

''' <summary>A cell look. Empty colours and no font take the look of the Normal style.</summary>
Public Class CellStyle
    Friend Name As String
    Friend Font As Font
    Private _back, _fore As Color

    Friend Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public Property BackColor() As Color
        Get
            Return _back
        End Get
        Set(ByVal value As Color)
            _back = value
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return _fore
        End Get
        Set(ByVal value As Color)
            _fore = value
        End Set
    End Property
End Class

''' <summary>
''' The grid's named styles. The definition string (from the resx) is a list of
''' Name{Key:Value;Key:Value} entries, keys BackColor, ForeColor (colour names or "r, g, b") and
''' Font (as "Arial, 8.25pt, style=Bold"). The grid uses Normal, Fixed (header cells), Highlight
''' (selected rows) and Subtotal0 (the rows Subtotal inserts).
''' </summary>
Public Class CellStyleCollection
    Private ReadOnly styles As New List(Of CellStyle)

    Public Sub New(ByVal definition As String)
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(If(definition, ""), "(\w+)\{([^}]*)\}")
            Dim s As CellStyle = Add(m.Groups(1).Value)
            For Each pair As String In m.Groups(2).Value.Split(";"c)
                Dim kv() As String = pair.Split(New Char() {":"c}, 2)
                If kv.Length < 2 Then Continue For
                Select Case kv(0).Trim().ToLowerInvariant()
                    Case "backcolor" : s.BackColor = CType(New ColorConverter().ConvertFromInvariantString(kv(1).Trim()), Color)
                    Case "forecolor" : s.ForeColor = CType(New ColorConverter().ConvertFromInvariantString(kv(1).Trim()), Color)
                    Case "font" : s.Font = CType(New FontConverter().ConvertFromInvariantString(kv(1).Trim()), Font)
                End Select
            Next
        Next
    End Sub

    ''' <summary>The style of that name, made if there is none yet.</summary>
    Public Function Add(ByVal name As String) As CellStyle
        Dim s As CellStyle = Item(name)
        If s Is Nothing Then
            s = New CellStyle(name)
            styles.Add(s)
        End If
        Return s
    End Function

    Friend ReadOnly Property Item(ByVal name As String) As CellStyle
        Get
            Return styles.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property
End Class

''' <summary>A block of cells. StyleNew gives them one new style of their own.</summary>
Public Class CellRange
    Private ReadOnly grid As C1FlexGrid
    Private ReadOnly r1, c1, r2, c2 As Integer
    Private style As CellStyle

    Friend Sub New(ByVal grid As C1FlexGrid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
        Me.grid = grid
        Me.r1 = r1 : Me.c1 = c1 : Me.r2 = r2 : Me.c2 = c2
    End Sub

    Public ReadOnly Property StyleNew() As CellStyle
        Get
            If style Is Nothing Then
                style = New CellStyle("")
                For r As Integer = r1 To Math.Min(r2, grid.Rows.Count - 1)
                    For c As Integer = c1 To Math.Min(c2, grid.Cols.Count - 1)
                        grid.SetCellStyle(r, c, style)
                    Next
                Next
            End If
            Return style
        End Get
    End Property
End Class
