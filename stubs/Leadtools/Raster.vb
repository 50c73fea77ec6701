' Stand-in for the LEADTOOLS imaging kernel (namespace Leadtools): the licence unlock, and the raster
' image, held here as a System.Drawing bitmap. Only the members that this program calls.

Public Enum RasterSupportType
    Kernel
    Main
    Annotations
End Enum

Public Class RasterSupport
    ''' <summary>The SDK's unlock keys are placeholders in this program: there is nothing to unlock.</summary>
    Public Shared Sub Unlock(ByVal type As RasterSupportType, ByVal key As String)
    End Sub
End Class

Public Enum RasterRegionCombineMode
    [Set]
End Enum

<Flags()> Public Enum RasterMemoryFlags
    User = 1
End Enum

Public Enum RasterByteOrder
    Bgr
End Enum

Public Enum RasterViewPerspective
    TopLeft
    BottomLeft
End Enum

Public Class RasterColor
End Class

Public Interface IRasterImage
    Sub SetUserData(ByVal data As IntPtr, ByVal size As Integer)
End Interface

Public Class RasterImage
    Implements IRasterImage

    Friend ReadOnly Bitmap As Bitmap
    Private ReadOnly bitsPerPixel As Integer
    Private ReadOnly perspective As RasterViewPerspective

    Friend Sub New(ByVal picture As Bitmap)
        Bitmap = picture
    End Sub

    ''' <summary>An image of the given size (24 or 32 bits a pixel, BGR) whose pixels SetUserData gives.</summary>
    Public Sub New(ByVal flags As RasterMemoryFlags, ByVal width As Integer, ByVal height As Integer, ByVal bitsPerPixel As Integer, _
                   ByVal order As RasterByteOrder, ByVal viewPerspective As RasterViewPerspective, ByVal palette() As RasterColor, ByVal userData() As Byte)
        Me.bitsPerPixel = bitsPerPixel
        perspective = viewPerspective
        Bitmap = New Bitmap(width, height, If(bitsPerPixel = 32, PixelFormat.Format32bppRgb, PixelFormat.Format24bppRgb))
    End Sub

    ''' <summary>
    ''' Takes the pixels from a frame buffer of size bytes: rows padded to 4 bytes, the bottom row
    ''' first when the view perspective is BottomLeft. They are copied, so the buffer may be reused.
    ''' </summary>
    Public Sub SetUserData(ByVal data As IntPtr, ByVal size As Integer) Implements IRasterImage.SetUserData
        Dim stride As Integer = ((Bitmap.Width * bitsPerPixel + 31) \ 32) * 4
        Dim row(stride - 1) As Byte
        Dim bits As BitmapData = Bitmap.LockBits(New Rectangle(Point.Empty, Bitmap.Size), ImageLockMode.WriteOnly, Bitmap.PixelFormat)
        For y As Integer = 0 To Math.Min(Bitmap.Height, size \ stride) - 1
            Marshal.Copy(IntPtr.Add(data, y * stride), row, 0, stride)
            Dim target As Integer = If(perspective = RasterViewPerspective.BottomLeft, Bitmap.Height - 1 - y, y)
            Marshal.Copy(row, 0, IntPtr.Add(bits.Scan0, target * bits.Stride), Math.Min(stride, bits.Stride))
        Next
        Bitmap.UnlockBits(bits)
    End Sub
End Class
