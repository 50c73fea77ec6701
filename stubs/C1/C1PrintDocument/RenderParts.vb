' Stand-in for ComponentOne's C1PrintDocument (namespace C1.C1PrintDocument), which no package
' registry serves: the render objects, styles and settings that the project's code sets up. The
' document, which lays them out on pages, is in C1PrintDocument.vb.

Public Enum UnitTypeEnum
    Twip
    Inch
End Enum

Public Enum AlignHorzEnum
    Near
    Center
    Far
End Enum

Public Class GenerateEventArgs
    Inherits EventArgs
End Class

Public Class Border
    Public Empty As Boolean
End Class

Public Class Borders
    Public Top As New Border(), Bottom As New Border(), Left As New Border(), Right As New Border()

    Public WriteOnly Property AllEmpty() As Boolean
        Set(ByVal value As Boolean)
            Top.Empty = value : Bottom.Empty = value : Left.Empty = value : Right.Empty = value
        End Set
    End Property
End Class

''' <summary>What a style leaves unset (Nothing) comes from the object around it.</summary>
Public Class Style
    Public Font As Font
    Public TextAlignHorz As AlignHorzEnum?
    Public Borders As New Borders()
    Public BorderTableHorz As New Border(), BorderTableVert As New Border()
End Class

Public Class Unit
    Public DefaultType As Boolean
    Public UnitValue As String
End Class

Public Class UIStrings
    Public Content As String()
End Class

''' <summary>Margins in hundredths of an inch.</summary>
Public Class PageSettings
    Public Margins As New System.Drawing.Printing.Margins(100, 100, 100, 100)
    Public Landscape As Boolean
End Class

''' <summary>The page header or footer: its height (millimetres) and what is drawn in it.</summary>
Public Class PageArea
    Public Height As Double
    Public RenderObject As RenderObject
End Class

Public MustInherit Class RenderObject
    Public Style As New Style()
End Class

''' <summary>A picture of a control. The project makes one but does not render it.</summary>
Public Class RenderControlImage
    Inherits RenderObject
    Public Control As Control

    Public Sub New(ByVal doc As C1PrintDocument)
    End Sub
End Class

Public Class RenderText
    Public Text As String = ""
    Public Style As New Style()
End Class

Public Class TableCell
    Public RenderText As New RenderText()
    Public StyleTableCell As New Style()
End Class

Public Class TableColumn
    ''' <summary>Millimetres; 0 shares the width left over.</summary>
    Public Width As Double
    Public StyleTableCell As New Style()
End Class

Public Class TableColumns
    Inherits List(Of TableColumn)

    Public Sub AddSome(ByVal n As Integer)
        For i As Integer = 1 To n
            Add(New TableColumn())
        Next
    End Sub
End Class

Public Class TableRows
    Friend Count As Integer

    Public Sub AddSome(ByVal n As Integer)
        Count += n
    End Sub
End Class

Public Class TableBody
    Public ReadOnly Rows As New TableRows()
    Private ReadOnly cells As New Dictionary(Of Long, TableCell)

    Public ReadOnly Property Cell(ByVal row As Integer, ByVal col As Integer) As TableCell
        Get
            Dim key As Long = CLng(row) << 32 Or col
            If Not cells.ContainsKey(key) Then cells(key) = New TableCell()
            Return cells(key)
        End Get
    End Property
End Class

Public Class RenderTable
    Inherits RenderObject
    Public StyleTableCell As New Style()
    Public ReadOnly Columns As New TableColumns()
    Public ReadOnly Body As New TableBody()

    Public Sub New(ByVal doc As C1PrintDocument)
    End Sub
End Class
