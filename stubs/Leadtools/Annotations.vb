' Stand-in for the LEADTOOLS annotations (namespace Leadtools.Annotations): line, ellipse and stamp
' objects drawn over a RasterImageViewer, drawn and moved with the mouse in Design mode, and written
' to and read from a plain text file of this stand-in's own. Coordinates are image pixels. Only the
' members that this program calls.

Namespace Annotations
    Public Enum AnnUnit
        Pixel = 6
    End Enum

    Public Enum AnnUserMode
        Design
        Run
    End Enum

    Public Enum AnnPictureTransparentMode
        None
    End Enum

    ''' <summary>1: this stand-in's text format, one object a line.</summary>
    Public Enum AnnCodecsFormat
        Text = 1
    End Enum

    ''' <summary>1: the file is replaced.</summary>
    Public Enum AnnCodecsSavePageMode
        Overwrite = 1
    End Enum

    Public Class AnnLength
        Friend ReadOnly Value As Single

        ''' <summary>
        ''' The unit is ignored and the value is always taken as pixels, unlike the library's
        ''' AnnLength, which keeps the unit it is given.
        ''' </summary>
        Public Sub New(ByVal value As Single, ByVal unit As AnnUnit)
            Me.Value = value
        End Sub
    End Class

    Public Class AnnPen
        Friend ReadOnly Color As Color
        Friend ReadOnly Width As AnnLength

        Public Sub New(ByVal color As Color, ByVal width As AnnLength)
            Me.Color = color
            Me.Width = width
        End Sub
    End Class

    ''' <summary>For a line, Left/Top is its start and Width/Height the way to its end.</summary>
    Public Structure AnnRectangle
        Public Left, Top, Width, Height As Single

        ''' <summary>
        ''' The unit is ignored here too, so every box is in image pixels, while the library's
        ''' AnnRectangle keeps its unit.
        ''' </summary>
        Public Sub New(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal unit As AnnUnit)
            Left = x
            Top = y
            Me.Width = width
            Me.Height = height
        End Sub
    End Structure

    Public Structure AnnPoint
        Public X, Y As Single
    End Structure

    Public Class AnnUnitConverter
    End Class

    Public Class AnnTransformer
        Private ReadOnly transform As Matrix

        ''' <summary>
        ''' The converter is ignored and only the matrix is applied to points, unlike the library's
        ''' transformer, which also converts units through it.
        ''' </summary>
        Public Sub New(ByVal converter As AnnUnitConverter, ByVal transform As Matrix)
            Me.transform = transform
        End Sub

        Public Function PointToPhysical(ByVal pts() As AnnPoint) As AnnPoint()
            Dim p() As PointF = Array.ConvertAll(pts, Function(a) New PointF(a.X, a.Y))
            transform.TransformPoints(p)
            Return Array.ConvertAll(p, Function(a) New AnnPoint With {.X = a.X, .Y = a.Y})
        End Function
    End Class

    Public Class AnnPicture
        Friend ReadOnly Image As Image
        Public Property TransparentMode As AnnPictureTransparentMode
        Public Property TransparentColor As Color

        Public Sub New(ByVal image As Image)
            Me.Image = image
        End Sub
    End Class

    Public MustInherit Class AnnObject
        Public Property Name As String = ""
        Friend MustOverride Sub Draw(ByVal g As Graphics)
        Friend MustOverride Function HitTest(ByVal p As PointF) As Boolean
        Friend MustOverride Sub Move(ByVal dx As Single, ByVal dy As Single)
        Friend MustOverride Function ToText() As String
    End Class

    ''' <summary>An object placed by a box and drawn with a pen.</summary>
    Public MustInherit Class AnnDrawable
        Inherits AnnObject

        Public Property Pen As AnnPen
        Friend Box As AnnRectangle

        Friend Function Rect() As RectangleF
            Return New RectangleF(Math.Min(Box.Left, Box.Left + Box.Width), Math.Min(Box.Top, Box.Top + Box.Height), Math.Abs(Box.Width), Math.Abs(Box.Height))
        End Function

        Friend Function NewPen() As Pen
            Return New Pen(Pen.Color, Pen.Width.Value)
        End Function

        Friend Overrides Function HitTest(ByVal p As PointF) As Boolean
            Return Rect().Contains(p)
        End Function

        Friend Overrides Sub Move(ByVal dx As Single, ByVal dy As Single)
            Box.Left += dx
            Box.Top += dy
        End Sub

        ''' <summary>Type name, pen colour and width, box; Parse reads it back.</summary>
        Friend Overrides Function ToText() As String
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Return String.Join(" ", Me.GetType().Name, If(Pen Is Nothing, 0, Pen.Color.ToArgb()), If(Pen Is Nothing, 0, Pen.Width.Value).ToString(inv), _
                               Box.Left.ToString(inv), Box.Top.ToString(inv), Box.Width.ToString(inv), Box.Height.ToString(inv))
        End Function

        ''' <summary>Nothing for a line that ToText did not write.</summary>
        Friend Shared Function Parse(ByVal line As String) As AnnDrawable
            Try
                Dim f() As String = line.Split(" "c)
                Dim t As Type = Type.GetType(GetType(AnnObject).Namespace & "." & f(0))
                Dim o As AnnDrawable = If(t Is Nothing, Nothing, TryCast(Activator.CreateInstance(t), AnnDrawable))
                If o Is Nothing Then Return Nothing
                Dim n() As Single = Array.ConvertAll(f.Skip(2).Take(5).ToArray(), Function(s) Single.Parse(s, CultureInfo.InvariantCulture))
                o.Pen = New AnnPen(Color.FromArgb(CInt(f(1))), New AnnLength(n(0), AnnUnit.Pixel))
                o.Box = New AnnRectangle(n(1), n(2), n(3), n(4), AnnUnit.Pixel)
                If TypeOf o Is AnnStampObject AndAlso f.Length > 7 Then
                    DirectCast(o, AnnStampObject).Picture = New AnnPicture(Image.FromStream(New MemoryStream(Convert.FromBase64String(f(7)))))
                End If
                Return o
            Catch
                Return Nothing
            End Try
        End Function
    End Class

    Public Class AnnLineObject
        Inherits AnnDrawable

        Friend Overrides Sub Draw(ByVal g As Graphics)
            g.DrawLine(NewPen(), Box.Left, Box.Top, Box.Left + Box.Width, Box.Top + Box.Height)
        End Sub

        ''' <summary>Within half the pen's width and 3 pixels of the line.</summary>
        Friend Overrides Function HitTest(ByVal p As PointF) As Boolean
            Dim lengthSq As Single = Box.Width * Box.Width + Box.Height * Box.Height
            Dim t As Single = If(lengthSq = 0, 0, Math.Max(0, Math.Min(1, ((p.X - Box.Left) * Box.Width + (p.Y - Box.Top) * Box.Height) / lengthSq)))
            Dim dx As Single = Box.Left + t * Box.Width - p.X
            Dim dy As Single = Box.Top + t * Box.Height - p.Y
            Return Math.Sqrt(dx * dx + dy * dy) <= Pen.Width.Value / 2 + 3
        End Function
    End Class

    Public Class AnnRectangleObject
        Inherits AnnDrawable

        Public Property Bounds As AnnRectangle
            Get
                Return Box
            End Get
            Set(ByVal value As AnnRectangle)
                Box = value
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim r As RectangleF = Rect()
            g.DrawRectangle(NewPen(), r.X, r.Y, r.Width, r.Height)
        End Sub
    End Class

    Public Class AnnEllipseObject
        Inherits AnnRectangleObject

        Friend Overrides Sub Draw(ByVal g As Graphics)
            g.DrawEllipse(NewPen(), Rect())
        End Sub
    End Class

    Public Class AnnStampObject
        Inherits AnnRectangleObject

        Public Property Picture As AnnPicture
        Public Property NameBackColor As Color

        Friend Overrides Sub Draw(ByVal g As Graphics)
            ' TransparentMode and TransparentColor are not read, so the picture is drawn whole,
            ' whereas the library leaves the transparent colour out when the picture's mode asks
            ' for it.
            If Picture IsNot Nothing Then g.DrawImage(Picture.Image, Rect())
        End Sub

        ''' <summary>The picture follows as a PNG in base 64.</summary>
        Friend Overrides Function ToText() As String
            If Picture Is Nothing Then Return MyBase.ToText()
            Using png As New MemoryStream()
                Picture.Image.Save(png, ImageFormat.Png)
                Return MyBase.ToText() & " " & Convert.ToBase64String(png.ToArray())
            End Using
        End Function
    End Class

    Public Class AnnContainer
        Public ReadOnly Property Objects As New List(Of AnnObject)
    End Class

    ''' <summary>A tool of the automation: Id 0 selects and moves objects, the others draw a copy of Object.</summary>
    Public Class AnnAutomationObject
        Public Property Id As Integer
        Public Property [Object] As AnnDrawable
        Public Property UseRotateControlPoints As Boolean
        Public Property EditDesignerType As Type = GetType(AnnEditDesigner)
    End Class

    Public Class AnnAutomationManager
        Public ReadOnly Property Objects As New List(Of AnnAutomationObject)
        Public Property UserMode As AnnUserMode = AnnUserMode.Design
        Public Property CurrentObjectId As Integer
        Public Property ShowTextObjectsPropertiesDialogAfterDraw As Boolean

        ''' <summary>The select tool (Id 0), the line (-2) and the ellipse (-4).</summary>
        Public Sub CreateDefaultObjects()
            Objects.Add(New AnnAutomationObject With {.Id = 0})
            Objects.Add(New AnnAutomationObject With {.Id = -2, .Object = New AnnLineObject With {.Pen = New AnnPen(Color.Red, New AnnLength(1, AnnUnit.Pixel))}})
            Objects.Add(New AnnAutomationObject With {.Id = -4, .Object = New AnnEllipseObject With {.Pen = New AnnPen(Color.Red, New AnnLength(1, AnnUnit.Pixel))}})
        End Sub
    End Class

    ''' <summary>Moves the object being edited with the mouse.</summary>
    Public Class AnnEditDesigner
        Friend EditObject As AnnObject
        Friend Last As PointF
        Friend Moved As Boolean

        Friend Sub Drag(ByVal p As PointF)
            EditObject.Move(p.X - Last.X, p.Y - Last.Y)
            Last = p
            Moved = True
        End Sub
    End Class

    Public Class AnnNewGroupEditDesigner
        Inherits AnnEditDesigner
    End Class

    Public Class AnnAfterObjectChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The annotations of one viewer. In Design mode a press on an object with the select tool
    ''' selects it and a drag moves it, raising AfterObjectChanged when the button is let go; with a
    ''' drawing tool a drag draws a new object, and the select tool is taken again.
    ''' </summary>
    Public Class AnnAutomation
        Private ReadOnly manager As AnnAutomationManager
        Private ReadOnly viewer As RasterImageViewer
        Private ReadOnly selected As New List(Of AnnObject)
        Private drawing As AnnDrawable

        Public ReadOnly Property Container As New AnnContainer
        Public ReadOnly Property CurrentDesigner As Object
        Public ReadOnly Property CurrentEditObject As AnnObject
        Public Event AfterObjectChanged(ByVal sender As Object, ByVal e As AnnAfterObjectChangedEventArgs)

        Public Sub New(ByVal manager As AnnAutomationManager, ByVal viewer As RasterImageViewer)
            Me.manager = manager
            Me.viewer = viewer
        End Sub

        Public Property Active As Boolean
            Get
                Return viewer.Automation Is Me
            End Get
            Set(ByVal value As Boolean)
                viewer.Automation = If(value, Me, Nothing)
                viewer.Invalidate()
            End Set
        End Property

        Public Sub SelectNone()
            selected.Clear()
            viewer.Invalidate()
        End Sub

        Public Sub SelectAll()
            selected.Clear()
            selected.AddRange(Container.Objects)
            viewer.Invalidate()
        End Sub

        Public Sub Delete()
            Container.Objects.RemoveAll(Function(o) selected.Contains(o))
            SelectNone()
        End Sub

        Friend Sub Draw(ByVal g As Graphics)
            For Each o As AnnObject In Container.Objects
                o.Draw(g)
            Next
            Using dash As New Pen(Color.White) With {.DashStyle = DashStyle.Dash}
                For Each o As AnnDrawable In selected
                    Dim r As RectangleF = o.Rect()
                    g.DrawRectangle(dash, r.X - 2, r.Y - 2, r.Width + 4, r.Height + 4)
                Next
            End Using
        End Sub

        Friend Sub MouseDown(ByVal p As PointF)
            Dim tool As AnnAutomationObject = manager.Objects.Find(Function(o) o.Id = manager.CurrentObjectId)
            If manager.UserMode <> AnnUserMode.Design OrElse tool Is Nothing Then Return
            SelectNone()
            If tool.Object IsNot Nothing Then
                drawing = DirectCast(Activator.CreateInstance(tool.Object.GetType()), AnnDrawable)
                drawing.Pen = tool.Object.Pen
                drawing.Box = New AnnRectangle(p.X, p.Y, 0, 0, AnnUnit.Pixel)
                Container.Objects.Add(drawing)
            Else
                Dim hit As AnnObject = Container.Objects.FindLast(Function(o) o.HitTest(p))
                If hit Is Nothing Then Return
                selected.Add(hit)
                Dim designer As AnnEditDesigner = DirectCast(Activator.CreateInstance(tool.EditDesignerType), AnnEditDesigner)
                designer.EditObject = hit
                designer.Last = p
                _CurrentDesigner = designer
                _CurrentEditObject = hit
            End If
        End Sub

        Friend Sub MouseMove(ByVal p As PointF)
            If drawing IsNot Nothing Then
                drawing.Box.Width = p.X - drawing.Box.Left
                drawing.Box.Height = p.Y - drawing.Box.Top
            ElseIf _CurrentDesigner IsNot Nothing Then
                DirectCast(_CurrentDesigner, AnnEditDesigner).Drag(p)
            Else
                Return
            End If
            viewer.Invalidate()
        End Sub

        Friend Sub MouseUp()
            If drawing IsNot Nothing Then
                If drawing.Box.Width = 0 AndAlso drawing.Box.Height = 0 Then Container.Objects.Remove(drawing)
                drawing = Nothing
                manager.CurrentObjectId = 0
            ElseIf _CurrentDesigner IsNot Nothing AndAlso DirectCast(_CurrentDesigner, AnnEditDesigner).Moved Then
                RaiseEvent AfterObjectChanged(Me, New AnnAfterObjectChangedEventArgs())
            End If
            _CurrentDesigner = Nothing
            _CurrentEditObject = Nothing
            viewer.Invalidate()
        End Sub
    End Class

    ''' <summary>Writes and reads a container's objects in this stand-in's own text format.</summary>
    Public Class AnnCodecs
        ''' <summary>
        ''' Format, page and mode are ignored: the file is always replaced by the container's
        ''' objects, one text line each, whereas the library writes the container as the given page
        ''' of the file, in the chosen format and page mode.
        ''' </summary>
        Public Sub Save(ByVal fileName As String, ByVal container As AnnContainer, ByVal format As AnnCodecsFormat, ByVal page As Integer, ByVal mode As AnnCodecsSavePageMode)
            File.WriteAllLines(fileName, container.Objects.ConvertAll(Function(o) o.ToText()))
        End Sub

        ''' <summary>Adds the file's objects to the container; a missing, empty or foreign file adds none.</summary>
        Public Sub Load(ByVal fileName As String, ByVal container As AnnContainer, ByVal page As Integer)
            If Not File.Exists(fileName) Then Return
            For Each line As String In File.ReadAllLines(fileName)
                Dim o As AnnDrawable = AnnDrawable.Parse(line)
                If o IsNot Nothing Then container.Objects.Add(o)
            Next
        End Sub
    End Class
End Namespace
