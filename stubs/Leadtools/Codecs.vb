' Stand-in for the LEADTOOLS codecs (namespace Leadtools.Codecs): image files are read with
' System.Drawing. Only the members that this program calls.

Namespace Codecs
    Public Class RasterCodecs
        ''' <summary>The folder of the SDK's codec plug-ins; System.Drawing needs none.</summary>
        Public Shared CodecsPath As String

        ''' <summary>
        ''' Reads the image file into memory and closes it, so that the file can be rewritten while
        ''' the image is shown.
        ''' </summary>
        Public Function Load(ByVal fileName As String) As RasterImage
            Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), picture As Image = Image.FromStream(stream)
                Return New RasterImage(New Bitmap(picture))
            End Using
        End Function
    End Class
End Namespace
