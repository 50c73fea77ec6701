' Stand-in for the LEADTOOLS WinForms viewer (namespace Leadtools.WinForms): a scrollable control
' that paints its RasterImage as SizeMode says, hosts child controls, and passes its mouse to the
' annotation automation bound to it. Only the members that this program calls; the designer
' settings that it does not act on are kept as they are given.

Namespace WinForms
    Public Enum RasterViewerSizeMode
        ''' <summary>The image at its own size, scrolled when it is larger than the viewer.</summary>
        Normal
        ''' <summary>The image scaled, keeping its shape, to fit the viewer.</summary>
        Fit
    End Enum

    Public Enum RasterViewerCenterMode
        None
    End Enum

    Public Enum RasterViewerInteractiveMode
        None
    End Enum

    Public Enum RasterViewerInteractiveRegionType
        None
        Rectangle
    End Enum

    Public Enum RasterMagnifyGlassCrosshair
        Fine
    End Enum

    Public Enum RasterMagnifyGlassShape
        Ellipse
    End Enum

    ''' <summary>The magnifying glass of the interactive modes, which this program leaves off.</summary>
    Public Class RasterMagnifyGlass
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer
        Public Property Crosshair As RasterMagnifyGlassCrosshair
        Public Property CrosshairColor As Color
        Public Property CrosshairWidth As Integer
        Public Property RoundRectangleEllipseSize As Size
        Public Property ScaleFactor As Double
        Public Property Shape As RasterMagnifyGlassShape
        Public Property Size As Size
    End Class

    Public Class RasterImageViewer
        Inherits ScrollableControl

        Private _image As RasterImage
        Private _sizeMode As RasterViewerSizeMode
        Friend Automation As Annotations.AnnAutomation

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property AnimateFloater As Boolean
        Public Property AnimateRegion As Boolean
        Public Property AutoDisposeImages As Boolean
        Public Property AutoResetOffset As Boolean
        Public Property AutoResetScaleFactor As Boolean
        Public Property AutoResetScrollPosition As Boolean
        Public Property BorderStyle As BorderStyle
        Public Property CenterMode As RasterViewerCenterMode
        Public Property DoubleBuffer As Boolean
        Public Property EnableKeyboard As Boolean
        Public Property FloaterImage As RasterImage
        Public Property FloaterPosition As Point
        Public Property FloaterVisible As Boolean
        Public Property FrameColor As Color
        Public Property FrameIsPartOfView As Boolean
        Public Property FrameShadowColor As Color
        Public Property FrameShadowIsPartOfView As Boolean
        Public Property FrameShadowSize As SizeF
        Public Property FrameSize As SizeF
        Public Property InteractiveMode As RasterViewerInteractiveMode
        Public Property InteractiveRegionCombineMode As RasterRegionCombineMode
        Public Property InteractiveRegionType As RasterViewerInteractiveRegionType
        Public Property MagnifyGlass As RasterMagnifyGlass
        Public Property Offset As SizeF
        Public Property RightAlignImage As Boolean
        Public Property ScaleFactor As Double

        ''' <summary>The image shown; with AutoDisposeImages the one it replaces is disposed.</summary>
        Public Property Image As RasterImage
            Get
                Return _image
            End Get
            Set(ByVal value As RasterImage)
                If AutoDisposeImages AndAlso _image IsNot Nothing AndAlso _image IsNot value Then _image.Bitmap.Dispose()
                _image = value
                Arrange()
            End Set
        End Property

        Public Property SizeMode As RasterViewerSizeMode
            Get
                Return _sizeMode
            End Get
            Set(ByVal value As RasterViewerSizeMode)
                _sizeMode = value
                Arrange()
            End Set
        End Property

        Private Sub Arrange()
            AutoScrollMinSize = If(_image Is Nothing OrElse _sizeMode <> RasterViewerSizeMode.Normal, Size.Empty, _image.Bitmap.Size)
            Invalidate()
        End Sub

        ''' <summary>Takes image pixels (the annotations' coordinates too) to the viewer's client pixels.</summary>
        Friend Function ImageTransform() As Matrix
            Dim m As New Matrix()
            If _image Is Nothing Then Return m
            If _sizeMode = RasterViewerSizeMode.Normal Then
                m.Translate(AutoScrollPosition.X, AutoScrollPosition.Y)
            Else
                Dim s As Single = CSng(Math.Min(ClientSize.Width / _image.Bitmap.Width, ClientSize.Height / _image.Bitmap.Height))
                m.Scale(s, s)
            End If
            Return m
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Transform = ImageTransform()
            If _image IsNot Nothing Then e.Graphics.DrawImage(_image.Bitmap, 0, 0, _image.Bitmap.Width, _image.Bitmap.Height)
            If Automation IsNot Nothing Then Automation.Draw(e.Graphics)
            e.Graphics.ResetTransform()
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            Invalidate()
            MyBase.OnScroll(se)
        End Sub

        ' The automation sees each mouse event before the viewer's own handlers do.
        Private Function ToImage(ByVal e As MouseEventArgs) As PointF
            Dim m As Matrix = ImageTransform()
            m.Invert()
            Dim p() As PointF = {New PointF(e.X, e.Y)}
            m.TransformPoints(p)
            Return p(0)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If Automation IsNot Nothing AndAlso e.Button = MouseButtons.Left Then Automation.MouseDown(ToImage(e))
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If Automation IsNot Nothing Then Automation.MouseMove(ToImage(e))
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            If Automation IsNot Nothing AndAlso e.Button = MouseButtons.Left Then Automation.MouseUp()
            MyBase.OnMouseUp(e)
        End Sub
    End Class
End Namespace
