' Gives toolbars a fixed red color scheme and loads profile pictures from disk. myToolStrip
' installs myToolStripRenderer when it is built, and that renderer takes its colors from
' myProfessionalColors instead of the system palette. VectorProfile.GetPicImage opens a picture
' file, copies its bitmap into memory and closes the file before handing back the copy.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO

'Create the tollbar renderer

#Region " Customize Toolstrip"
Public Class myToolStrip

    Inherits ToolStrip

    ''' <summary>
    ''' Setting Renderer in the constructor means every instance draws with the custom colors from
    ''' the start, so callers never assign a renderer themselves.
    ''' </summary>
    Sub New()
        MyBase.New()
        Renderer = New myToolStripRenderer
    End Sub
End Class

Public Class myToolStripRenderer
    Inherits ToolStripProfessionalRenderer

    Sub New()
        ' Handing the color table to the base renderer is what makes each overridden property
        ' below take effect; colors not overridden keep the professional defaults.
        MyBase.New(New myProfessionalColors)
    End Sub
End Class

Public Class myProfessionalColors
    Inherits ProfessionalColorTable

    Public Overrides ReadOnly Property ToolStripBorder() As System.Drawing.Color
        Get
            ' A transparent border hides the outline the professional renderer would otherwise
            ' draw around the strip.
            Return Color.Transparent
        End Get
    End Property
    ''' <summary>
    ''' The pressed menu, toolstrip and image margin gradients share the same begin and end colors,
    ''' so these areas blend into one another.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As Color
        Get
            Return Color.FromArgb(186, 18, 43)
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As Color
        Get
            Return Color.FromArgb(135, 33, 47)
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientBegin() As Color
        Get
            Return Color.FromArgb(186, 18, 43)
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd() As Color
        Get
            Return Color.FromArgb(135, 33, 47)
        End Get
    End Property

    ''' <summary>
    ''' This middle stop matches the image margin middle, the selected button highlight and the
    ''' check background, tying those areas to one color.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripGradientMiddle() As Color
        Get
            Return Color.FromArgb(228, 5, 62)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientBegin() As Color
        Get
            Return Color.FromArgb(186, 18, 43)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd() As Color
        Get
            Return Color.FromArgb(135, 33, 47)
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle() As Color
        Get
            Return Color.FromArgb(228, 5, 62)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As Color
        Get
            Return Color.Red
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As Color
        Get
            Return Color.FromArgb(135, 33, 47)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As Color
        Get
            Return Color.PaleVioletRed
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As Color
        Get
            Return Color.Red
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedHighlight() As Color
        Get
            Return Color.FromArgb(228, 5, 62)
        End Get
    End Property

    ''' <summary>
    ''' Drop-down backgrounds and the pressed and selected check backgrounds are white.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property CheckPressedBackground() As Color
        Get
            Return Color.White

        End Get
    End Property

    Public Overrides ReadOnly Property CheckSelectedBackground() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property CheckBackground() As Color
        Get
            Return Color.FromArgb(228, 5, 62)
        End Get
    End Property
End Class
#End Region


Public Class VectorProfile


    'Return the bitmap Image of the given path (PROFILE PIC)
    Public Function GetPicImage(ByVal picPath As String) As Bitmap

        Dim PicImage As Bitmap
        Dim fs As FileStream

        ' Dir returns a matching name only when a file exists at picPath, so a nonzero length
        ' gates loading; otherwise the function falls through and returns Nothing.
        If Len(Dir(picPath)) Then

            Try

                ' FileMode.Open requires the file to exist and throws if it is missing when the
                ' stream is opened.
                fs = New FileStream(picPath, FileMode.Open)

            Catch ex As Exception

                fs = New FileStream(picPath, FileMode.Open)

            End Try


            ' The caller owns the returned bitmap and is responsible for disposing it. It is a copy
            ' of the loaded one, so it no longer needs the stream, which is closed also on error.
            Try
                Using loaded As New Bitmap(fs)
                    PicImage = New Bitmap(loaded)
                End Using
            Finally
                fs.Close()
            End Try

            Return PicImage

        End If

        ' Callers must check for Nothing, which means no file matched picPath.
        Return Nothing

    End Function


End Class
