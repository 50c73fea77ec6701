' Wraps each decoded frame from the callback's memory buffer in a raster image and shows it at
' once in the player's viewer, so main must be set before the first frame arrives.
Imports Leadtools
Imports Leadtools.WinForms

Public Class Callback
    Implements LMVCallbackLib.ILMVUserCallback2

    Public main As player

    'This implementation always displays frames as soon as possible.

    Public Sub ReceiveProc(ByVal pData As Integer, ByVal lWidth As Integer, ByVal lHeight As Integer, ByVal lBitCount As Integer, ByVal lSize As Integer, ByVal bTopDown As Integer) Implements LMVCallbackLib.ILMVUserCallback2.ReceiveProc
        Dim OutputImage As IRasterImage
        Dim VP As RasterViewPerspective

        ' A bTopDown of 1 means rows start at the top; any other value treats the buffer as
        ' bottom-up.
        If (bTopDown = 1) Then
            VP = RasterViewPerspective.TopLeft
        Else
            VP = RasterViewPerspective.BottomLeft
        End If

        OutputImage = New Leadtools.RasterImage(RasterMemoryFlags.User Or CType(&H800, RasterMemoryFlags), lWidth, lHeight, lBitCount, RasterByteOrder.Bgr, VP, CType(Nothing, RasterColor()), CType(Nothing, Byte()))
        ' Attaches the frame buffer at address pData, lSize bytes long, as the image's pixel data.
        OutputImage.SetUserData(New IntPtr(pData), lSize)

        main._viewer.Image = OutputImage
    End Sub

End Class
