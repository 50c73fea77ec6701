' Stand-in for the RImage gauge control, outside code that can't be had here: a picture box that
' draws its image turned by Rotation degrees about the box's centre, with its Text below it. Only
' the members that VectorPro's main window uses.

''' <summary>How an image fills its box (the video control's SizeMode).</summary>
Public Enum SizeModeEnum
    Normal
    AutoSize
End Enum

Namespace Global.System.Windows.Forms
    Public Class RImage
        Inherits PictureBox

        Public Enum DirectionEnum
            All
        End Enum

        Private rot As Integer

        ''' <summary>Degrees clockwise; the image is redrawn at once.</summary>
        Public Property Rotation() As Integer
            Get
                Return rot
            End Get
            Set(ByVal value As Integer)
                rot = value
                Invalidate()
            End Set
        End Property

        Public Property Direction() As DirectionEnum = DirectionEnum.All

        ''' <summary>When True, TransparentColor in the image lets the background show through.</summary>
        Public Property ShowThrough() As Boolean

        Public Property TransparentColor() As Color = Color.Transparent

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
            If Image Is Nothing Then
                MyBase.OnPaint(pe)
            Else
                Dim g As Graphics = pe.Graphics
                Dim attr As New ImageAttributes
                If ShowThrough Then attr.SetColorKey(TransparentColor, TransparentColor)
                g.TranslateTransform(Width / 2.0F, Height / 2.0F)
                g.RotateTransform(rot)
                g.DrawImage(Image, New Rectangle(-Image.Width \ 2, -Image.Height \ 2, Image.Width, Image.Height), 0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, attr)
                g.ResetTransform()
                attr.Dispose()
            End If
            If Len(Text) > 0 Then
                TextRenderer.DrawText(pe.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.Bottom)
            End If
        End Sub
    End Class
End Namespace
