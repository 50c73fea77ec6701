' Stand-in for ComponentOne's C1PrintDocument (namespace C1.C1PrintDocument), which no package
' registry serves. Written from the project's own calls: it lays out what the code renders into it
' (text blocks, inline text, images, tables, grids as tables, images at fixed places, new pages,
' page header and footer with [@@PageNo@@] and [@@PageCount@@]) on pages of the paper and margins
' it is given, and draws each page into an image (Pages) for a preview; it prints nothing. Under Mono
' with no printer, System.Drawing's print preview throws, so the pages are drawn here.
' Lengths the code gives (table columns, header and footer heights, fixed places) are millimetres
' (measured from the margins); margins and paper are hundredths of an inch; pictures are 96 pixels
' an inch, made smaller where they would not fit.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid

Public Class C1PrintDocument
    Inherits Component

    ''' <summary>Raised by Generate, when a preview asks for the document to be built again.</summary>
    Public Event GenerateDocument(ByVal sender As C1PrintDocument, ByVal e As GenerateEventArgs)

    Public Property ColumnSpacingStr As String
    Public ReadOnly Property ColumnSpacingUnit As New Unit()
    Public Property DefaultUnit As UnitTypeEnum
    Public Property DocumentName As String
    Public Property Tag As Object
    Public ReadOnly Property UIStrings As New UIStrings()
    Public ReadOnly Property PageSettings As New PageSettings()
    Public ReadOnly Property PageHeader As New PageArea()
    Public ReadOnly Property PageFooter As New PageArea()
    Public ReadOnly Property Style As New Style() With {.Font = New Font("Arial", 10)}
    ''' <summary>The pages of the last document built, drawn at EndDoc.</summary>
    Public ReadOnly Property Pages As New List(Of Page)

    Private paper As New SizeF(850, 1100)
    Private cur As Page
    Private y As Single
    Private inline As String
    Private Const MmPerPx As Single = 25.4F / 96
    Private Shared ReadOnly measure As Graphics = MeasureGraphics()

    Private Shared Function MeasureGraphics() As Graphics
        Dim bmp As New Bitmap(1, 1)
        bmp.SetResolution(96, 96)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.PageUnit = GraphicsUnit.Pixel
        Return g
    End Function

    ''' <summary>The height of the text set in that width. Text is measured and drawn in pixels at
    ''' 96 an inch: libgdiplus sets text wrongly in other units.</summary>
    Private Shared Function TextHeight(ByVal text As String, ByVal font As Font, ByVal width As Single, ByVal align As StringAlignment) As Single
        Return measure.MeasureString(text, font, New SizeF(Math.Max(width, 1) / MmPerPx, 100000), Page.Format(align)).Height * MmPerPx
    End Function

    ''' <summary>color:..;landscape:True;margins:l,r,t,b;papersize:width,height,name (hundredths
    ''' of an inch; the paper's name is not read).</summary>
    Public Property C1DPageSettings As String
        Get
            Return "landscape:" & PageSettings.Landscape & ";papersize:" & paper.Width & "," & paper.Height
        End Get
        Set(ByVal value As String)
            For Each part As String In value.Split(";"c)
                Dim kv() As String = part.Split(New Char() {":"c}, 2)
                If kv.Length < 2 Then Continue For
                Dim n() As String = kv(1).Split(","c)
                Select Case kv(0).Trim().ToLowerInvariant()
                    Case "landscape" : PageSettings.Landscape = CBool(kv(1))
                    Case "margins" : PageSettings.Margins = New System.Drawing.Printing.Margins(CInt(n(0)), CInt(n(1)), CInt(n(2)), CInt(n(3)))
                    Case "papersize" : paper = New SizeF(CSng(n(0)), CSng(n(1)))
                End Select
            Next
        End Set
    End Property

    Public Sub Generate()
        RaiseEvent GenerateDocument(Me, New GenerateEventArgs())
    End Sub

#Region "Page geometry (millimetres)"
    Private ReadOnly Property PageSize() As SizeF
        Get
            Dim w As Single = paper.Width * 0.254F, h As Single = paper.Height * 0.254F
            Return If(PageSettings.Landscape, New SizeF(h, w), New SizeF(w, h))
        End Get
    End Property

    Private ReadOnly Property Left() As Single
        Get
            Return PageSettings.Margins.Left * 0.254F
        End Get
    End Property

    Private ReadOnly Property Right() As Single
        Get
            Return PageSize.Width - PageSettings.Margins.Right * 0.254F
        End Get
    End Property

    Private ReadOnly Property Top() As Single
        Get
            Return PageSettings.Margins.Top * 0.254F
        End Get
    End Property

    Private ReadOnly Property Bottom() As Single
        Get
            Return PageSize.Height - PageSettings.Margins.Bottom * 0.254F
        End Get
    End Property

    Private ReadOnly Property BodyTop() As Single
        Get
            Return Top + CSng(PageHeader.Height)
        End Get
    End Property

    Private ReadOnly Property BodyBottom() As Single
        Get
            Return Bottom - CSng(PageFooter.Height)
        End Get
    End Property

    ''' <summary>A picture's size at 96 pixels an inch, made smaller to fit width and height.</summary>
    Private Function Fit(ByVal img As Image, ByVal width As Single, ByVal height As Single) As SizeF
        Dim w As Single = img.Width * MmPerPx, h As Single = img.Height * MmPerPx
        Dim k As Single = Math.Min(1, Math.Min(width / w, height / h))
        Return New SizeF(w * k, h * k)
    End Function
#End Region

#Region "Rendering"
    Public Sub StartDoc()
        Pages.Clear()
        inline = Nothing
        AddPage()
    End Sub

    Public Sub NewPage()
        FlushInline()
        AddPage()
    End Sub

    Private Sub AddPage()
        cur = New Page()
        Pages.Add(cur)
        y = BodyTop
    End Sub

    ''' <summary>Goes on to a new page when h does not fit below what is on this one.</summary>
    Private Sub Room(ByVal h As Single)
        If y + h > BodyBottom AndAlso y > BodyTop Then AddPage()
    End Sub

    Public Sub RenderBlockText(ByVal text As String)
        FlushInline()
        Dim w As Single = Right - Left
        Dim h As Single = TextHeight(text, Style.Font, w, StringAlignment.Near)
        Room(h)
        cur.Items.Add(New PageItem With {.Text = text, .Font = Style.Font, .Rect = New RectangleF(Left, y, w, h)})
        y += h
    End Sub

    Public Sub RenderInlineText(ByVal text As String)
        inline &= text
    End Sub

    Public Sub RenderInlineEnd()
        FlushInline()
    End Sub

    Private Sub FlushInline()
        If inline Is Nothing Then Return
        Dim text As String = inline
        inline = Nothing
        RenderBlockText(text)
    End Sub

    Public Sub RenderBlockImage(ByVal img As Image)
        FlushInline()
        Dim s As SizeF = Fit(img, Right - Left, BodyBottom - BodyTop)
        Room(s.Height)
        cur.Items.Add(New PageItem With {.Image = img, .Rect = New RectangleF(New PointF(Left, y), s)})
        y += s.Height
    End Sub

    ''' <summary>Draws the picture at x, y on the current page; the flow of blocks goes on below
    ''' what was there.</summary>
    Public Sub RenderDirectImage(ByVal x As Double, ByVal y As Double, ByVal img As Image)
        Dim at As New PointF(Left + CSng(x), Top + CSng(y))
        cur.Items.Add(New PageItem With {.Image = img, .Rect = New RectangleF(at, Fit(img, Right - at.X, Bottom - at.Y))})
    End Sub

    ''' <summary>Draws how the control looks (a picture box: its picture, fitted).</summary>
    Public Sub RenderDirectControlImage(ByVal x As Double, ByVal y As Double, ByVal c As Control)
        Dim bmp As New Bitmap(Math.Max(c.Width, 1), Math.Max(c.Height, 1))
        Dim pb As PictureBox = TryCast(c, PictureBox)
        If pb IsNot Nothing AndAlso pb.Image IsNot Nothing Then
            Dim k As Single = Math.Min(bmp.Width / pb.Image.Width, bmp.Height / pb.Image.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(pb.Image, 0, 0, pb.Image.Width * k, pb.Image.Height * k)
            End Using
        Else
            c.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
        End If
        RenderDirectImage(x, y, bmp)
    End Sub

    Public Sub RenderBlock(ByVal obj As RenderObject)
        FlushInline()
        Dim t As RenderTable = TryCast(obj, RenderTable)
        If t IsNot Nothing Then PlaceTable(TableOf(t, Function(s) s), Left, True)
    End Sub

    ''' <summary>The grid as a table: its shown rows and columns, cells as shown on screen, header
    ''' rows repeated on each page.</summary>
    Public Sub RenderBlockC1Printable(ByVal grid As C1FlexGrid)
        FlushInline()
        Dim cols As List(Of Integer) = grid.VisibleCols()
        Dim rows As List(Of Integer) = grid.VisibleRows()
        Dim t As New Table()
        Dim total As Single = cols.Sum(Function(c) grid.ColWidth(c)) * MmPerPx
        Dim k As Single = If(total > Right - Left, (Right - Left) / total, 1)
        t.Widths = cols.Select(Function(c) grid.ColWidth(c) * MmPerPx * k).ToArray()
        For Each r As Integer In rows
            If r < grid.Rows.Fixed Then t.Header += 1
            t.MinHeights.Add(grid.RowHeight(r) * MmPerPx)
            t.Cells.Add(cols.Select(Function(c)
                                        Dim it As New PageItem With {.Text = grid.DisplayText(r, c)}
                                        grid.CellLook(r, c, it.Back, it.Fore, it.Font)
                                        Dim v As Object = grid.GetData(r, c)
                                        it.Align = If(r < grid.Rows.Fixed, StringAlignment.Center, If(v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v), StringAlignment.Far, StringAlignment.Near))
                                        Return it
                                    End Function).ToArray())
        Next
        PlaceTable(t, Left, True)
    End Sub

    ''' <summary>Draws the header and footer on every page, puts in the page numbers and draws
    ''' the pages.</summary>
    Public Sub EndDoc()
        FlushInline()
        For i As Integer = 0 To Pages.Count - 1
            Dim no As String = CStr(i + 1), count As String = CStr(Pages.Count)
            Dim tags As Func(Of String, String) = Function(s) s.Replace("[@@PageNo@@]", no).Replace("[@@PageCount@@]", count)
            cur = Pages(i)
            Dim h As RenderTable = TryCast(PageHeader.RenderObject, RenderTable)
            Dim f As RenderTable = TryCast(PageFooter.RenderObject, RenderTable)
            y = Top
            If h IsNot Nothing Then PlaceTable(TableOf(h, tags), Left, False)
            y = BodyBottom
            If f IsNot Nothing Then PlaceTable(TableOf(f, tags), Left, False)
            cur.Render(PageSize)
        Next
    End Sub
#End Region

#Region "Tables"
    Private Class Table
        Public Widths() As Single
        Public ReadOnly Cells As New List(Of PageItem())
        Public ReadOnly MinHeights As New List(Of Single)
        Public Header As Integer
        Public Outer As New Borders()
        Public InnerH As Boolean = True, InnerV As Boolean = True
    End Class

    Private Function TableOf(ByVal rt As RenderTable, ByVal text As Func(Of String, String)) As Table
        Dim t As New Table With {.Outer = rt.Style.Borders, .InnerH = Not rt.StyleTableCell.BorderTableHorz.Empty, .InnerV = Not rt.StyleTableCell.BorderTableVert.Empty}
        Dim fixedW As Single = CSng(rt.Columns.Sum(Function(c) c.Width))
        Dim share As Integer = rt.Columns.Where(Function(c) c.Width <= 0).Count()
        t.Widths = rt.Columns.Select(Function(c) If(c.Width > 0, CSng(c.Width), Math.Max(Right - Left - fixedW, 0) / share)).ToArray()
        For r As Integer = 0 To rt.Body.Rows.Count - 1
            Dim cells(rt.Columns.Count - 1) As PageItem
            For c As Integer = 0 To rt.Columns.Count - 1
                Dim cell As TableCell = rt.Body.Cell(r, c), col As TableColumn = rt.Columns(c)
                Dim align As AlignHorzEnum? = If(cell.RenderText.Style.TextAlignHorz, If(cell.StyleTableCell.TextAlignHorz, If(col.StyleTableCell.TextAlignHorz, rt.StyleTableCell.TextAlignHorz)))
                cells(c) = New PageItem With {.Text = text(cell.RenderText.Text),
                    .Font = If(cell.StyleTableCell.Font, If(col.StyleTableCell.Font, If(rt.Style.Font, Style.Font))),
                    .Align = If(align.HasValue, CType(align.Value, StringAlignment), StringAlignment.Near)}
            Next
            t.Cells.Add(cells)
            t.MinHeights.Add(0)
        Next
        Return t
    End Function

    Private Sub Line(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        cur.Items.Add(New PageItem With {.Rect = New RectangleF(x1, y1, 0, 0), .LineTo = New PointF(x2, y2)})
    End Sub

    ''' <summary>Places the table's rows from y down; flowing, a row that does not fit goes to a
    ''' new page under the header rows again, else rows are placed where they fall.</summary>
    Private Sub PlaceTable(ByVal t As Table, ByVal x As Single, ByVal flowing As Boolean)
        Const Pad As Single = 0.8F
        Dim width As Single = t.Widths.Sum()
        Dim heights As New List(Of Single)
        For r As Integer = 0 To t.Cells.Count - 1
            Dim h As Single = t.MinHeights(r)
            For c As Integer = 0 To t.Widths.Length - 1
                Dim it As PageItem = t.Cells(r)(c)
                If it.Text <> "" Then h = Math.Max(h, TextHeight(it.Text, it.Font, t.Widths(c) - 2 * Pad, it.Align) + 2 * Pad)
            Next
            heights.Add(h)
        Next
        Dim top As Single = y
        Dim close = Sub()
                        If Not t.Outer.Top.Empty Then Line(x, top, x + width, top)
                        If Not t.Outer.Bottom.Empty Then Line(x, y, x + width, y)
                        If Not t.Outer.Left.Empty Then Line(x, top, x, y)
                        If Not t.Outer.Right.Empty Then Line(x + width, top, x + width, y)
                    End Sub
        Dim rows As New List(Of Integer)(Enumerable.Range(0, t.Cells.Count))
        Dim i As Integer = 0
        While i < rows.Count
            Dim r As Integer = rows(i)
            If flowing AndAlso y + heights(r) > BodyBottom AndAlso y > top AndAlso i >= t.Header Then
                close()
                AddPage()
                top = y
                rows.InsertRange(i, Enumerable.Range(0, t.Header))
                Continue While
            End If
            Dim cx As Single = x
            For c As Integer = 0 To t.Widths.Length - 1
                Dim it As PageItem = t.Cells(r)(c)
                cur.Items.Add(New PageItem With {.Text = it.Text, .Font = it.Font, .Fore = it.Fore, .Back = it.Back, .Align = it.Align,
                                                  .Rect = New RectangleF(cx, y, t.Widths(c), heights(r)), .Pad = Pad})
                If c > 0 AndAlso t.InnerV Then Line(cx, y, cx, y + heights(r))
                cx += t.Widths(c)
            Next
            If y > top AndAlso t.InnerH Then Line(x, y, x + width, y)
            y += heights(r)
            i += 1
        End While
        close()
    End Sub
#End Region
End Class

''' <summary>A laid-out page: what is drawn on it, its text, and its picture.</summary>
Public Class Page
    Friend ReadOnly Items As New List(Of PageItem)
    Private _image As Bitmap

    ''' <summary>All the text on the page, a line for each piece, in the order it was put there.</summary>
    Public ReadOnly Property Text() As String
        Get
            Return String.Join(vbLf, Items.Where(Function(i) Not String.IsNullOrEmpty(i.Text)).Select(Function(i) i.Text))
        End Get
    End Property

    ''' <summary>The page drawn at 96 pixels an inch.</summary>
    Public ReadOnly Property Image() As Bitmap
        Get
            Return _image
        End Get
    End Property

    Friend Shared Function Format(ByVal align As StringAlignment) As StringFormat
        Dim f As New StringFormat() With {.Alignment = align}
        f.SetTabStops(0, New Single() {110})
        Return f
    End Function

    Friend Sub Render(ByVal size As SizeF)
        _image = New Bitmap(CInt(size.Width / 25.4 * 96), CInt(size.Height / 25.4 * 96))
        _image.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(_image)
            g.Clear(Color.White)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            For Each it As PageItem In Items
                it.Draw(g, 96 / 25.4F)
            Next
        End Using
    End Sub
End Class

''' <summary>One thing drawn on a page: a filled box, a line, a picture and/or text.</summary>
Friend Class PageItem
    Public Rect As RectangleF
    Public Text As String
    Public Font As Font
    Public Fore As Color = Color.Black
    Public Back As Color
    Public Image As Image
    Public Align As StringAlignment
    Public LineTo As PointF?
    Public Pad As Single

    ''' <summary>Draws it with k pixels a millimetre.</summary>
    Public Sub Draw(ByVal g As Graphics, ByVal k As Single)
        Dim r As New RectangleF(Rect.X * k, Rect.Y * k, Rect.Width * k, Rect.Height * k)
        If LineTo.HasValue Then g.DrawLine(Pens.Gray, r.Location, New PointF(LineTo.Value.X * k, LineTo.Value.Y * k))
        If Not Back.IsEmpty Then
            Using b As New SolidBrush(Back)
                g.FillRectangle(b, r)
            End Using
        End If
        If Image IsNot Nothing Then g.DrawImage(Image, r)
        If Not String.IsNullOrEmpty(Text) Then
            Using b As New SolidBrush(Fore)
                r.Inflate(-Pad * k, -Pad * k)
                g.DrawString(Text, Font, b, r, Page.Format(Align))
            End Using
        End If
    End Sub
End Class
