' Plots averaged shot positions onto a per-unit base bitmap and shows the result in the picGraph
' picture box. Callers fill parallel per-shot arrays through the indexed properties, set the unit
' and scale, then call GraphPoints. GraphPoints loads the base file into gGraph, draws each shot
' onto it, saves it to the output file and shows a copy of that file. gGraph is shared by
' clearGraph, PlotGraph and SavePlotImages, so the base image must be loaded before the other two
' run.
Option Explicit On

Imports System.IO

Public Class cShotSummary

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Indexed properties clamp indexes above MaxPoints - 1 down to 199, and PlotGraph reads at
    ''' most MaxPoints entries.
    ''' </summary>
    Private Const MaxPoints As Integer = 200
    ''' <summary>
    ''' Diameter in pixels of the filled carry dot; PlotGraph halves it with Floor to centre the
    ''' dot.
    ''' </summary>
    Private PlotSize As Integer = 20
    ''' <summary>
    ''' Diameter in pixels of the total ring, halved the same way (20 gives radius 10, 15 gives 7).
    ''' </summary>
    Private PlotSizeTotal As Integer = 20
    ''' <summary>
    ''' Holds one of "Feet", "Yards" or "Meters"; the DistanceUnit getter and ConvertToFeet both
    ''' branch on this exact text.
    ''' </summary>
    Private Distance_Unit As String = "Yards"
    ''' <summary>
    ''' Carry distance, in the current unit, that maps to the full image width.
    ''' </summary>
    Private MaxDistance As Double = 340
    ''' <summary>
    ''' Offline distance, in the current unit, that maps to the full image height.
    ''' </summary>
    Private MaxWidth As Integer = 125
    ''' <summary>
    ''' File name that SetBaseImages loads; it is kept equal to the per-unit name for the current
    ''' unit.
    ''' </summary>
    Private BaseImage As String = "GraphBaseYD.bmp"
    Private BaseImageFT As String = "GraphBaseFT.bmp"
    Private BaseImageYD As String = "GraphBaseYD.bmp"
    Private BaseImageMT As String = "GraphBaseMT.bmp"
    Private OutPut_ImageFileName As String = "Graph.bmp"
    ''' <summary>
    ''' The per-shot arrays are parallel: index t in each describes the same shot.
    ''' </summary>
    Private Avg_Carry(MaxPoints) As Double
    Private Avg_Carry_Stdev(MaxPoints) As Double
    Private Avg_Total(MaxPoints) As Double
    Private Avg_Total_OffLine(MaxPoints) As Double
    Private Carry_Color(MaxPoints) As Color
    Private Avg_OffLine(MaxPoints) As Double
    Private Avg_OffLine_Stdev(MaxPoints) As Double
    Public Enum Distance_Unit_Measurement
        Feet = 1
        Yards = 2
        Meters = 3

    End Enum

    Public Property PlotSize_Total_Diameter() As Integer
        Get
            Return PlotSizeTotal
        End Get
        Set(ByVal Value As Integer)
            PlotSizeTotal = Value
        End Set
    End Property

    Public Property PlotSize_Carry_Diameter() As Integer
        Get
            Return PlotSize
        End Get
        Set(ByVal Value As Integer)
            PlotSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Distance_Unit is only ever assigned one of the three names, so every case maps to a defined
    ''' enum value.
    ''' </summary>
    Public Property DistanceUnit() As Distance_Unit_Measurement
        Get
            Dim NewDistanceUnit As Integer
            Select Case Distance_Unit
                Case "Feet"
                    NewDistanceUnit = Distance_Unit_Measurement.Feet
                Case "Yards"
                    NewDistanceUnit = Distance_Unit_Measurement.Yards
                Case "Meters"
                    NewDistanceUnit = Distance_Unit_Measurement.Meters
            End Select
            Return CType(NewDistanceUnit, Distance_Unit_Measurement)
        End Get
        Set(ByVal Value As Distance_Unit_Measurement)

            ' A value outside the three members leaves both the unit and the base image unchanged.
            Select Case Value
                Case Distance_Unit_Measurement.Feet
                    BaseImage = BaseImageFT
                    Distance_Unit = "Feet"
                Case Distance_Unit_Measurement.Yards
                    BaseImage = BaseImageYD
                    Distance_Unit = "Yards"

                Case Distance_Unit_Measurement.Meters
                    BaseImage = BaseImageMT
                    Distance_Unit = "Meters"

            End Select
        End Set
    End Property
    Public Property Max_Distance() As Double
        Get
            Return MaxDistance
        End Get
        Set(ByVal Value As Double)
            MaxDistance = Value
        End Set

    End Property

    Public Property MaxWidthDistance() As Double
        Get
            Return MaxWidth
        End Get
        Set(ByVal Value As Double)
            ' CInt rounds to the nearest integer with ties to even, so 125.6 stores 126 and 12.5
            ' stores 12.
            MaxWidth = CInt(Value)
        End Set
    End Property

    Public Property BackGround_Image() As Image
        Get
            Return Me.picGraph.BackgroundImage
        End Get
        Set(ByVal Value As Image)
            If IsNothing(Me.picGraph.BackgroundImage) Then
                Me.picGraph.BackgroundImage = Value
            Else
                Me.picGraph.BackgroundImage = Nothing
                Me.picGraph.BackgroundImage = Value

            End If
        End Set
    End Property

    Public Property Graph_Image() As Image
        Get
            Return Me.picGraph.Image
        End Get
        Set(ByVal Value As Image)
            If IsNothing(Me.picGraph.Image) Then
                Me.picGraph.Image = Value
            Else
                Me.picGraph.Image = Nothing
                Me.picGraph.Image = Value
            End If
        End Set

    End Property
    ''' <summary>
    ''' Default property, so instance(i) reads or writes carry. An index over 199 is clamped to 199,
    ''' so writes past the end overwrite the last slot; negative indexes are not clamped.
    ''' </summary>
    Default Public Property AvgCarry(ByVal ptr As Integer) As Double
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Return Avg_Carry(ptr)
        End Get
        Set(ByVal Value As Double)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Avg_Carry(ptr) = Value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same index clamping as AvgCarry, as do the remaining indexed properties.
    ''' </summary>
    Public Property AvgCarryStdev(ByVal ptr As Integer) As Double
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Return Avg_Carry_Stdev(ptr)
        End Get
        Set(ByVal Value As Double)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Avg_Carry_Stdev(ptr) = Value
        End Set
    End Property
    Public Property AvgTotal(ByVal ptr As Integer) As Double
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If

            Return Avg_Total(ptr)
        End Get
        Set(ByVal Value As Double)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If

            Avg_Total(ptr) = Value
        End Set
    End Property
    Public Property AvgTotalOffline(ByVal ptr As Integer) As Double
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Return Avg_Total_OffLine(ptr)
        End Get
        Set(ByVal Value As Double)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Avg_Total_OffLine(ptr) = Value
        End Set
    End Property
    Public Property CarryColor(ByVal ptr As Integer) As Color
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If

            Return Carry_Color(ptr)
        End Get
        Set(ByVal Value As Color)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Carry_Color(ptr) = Value
        End Set

    End Property
    Public Property AvgOffLine(ByVal ptr As Integer) As Double
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Return Avg_OffLine(ptr)
        End Get
        Set(ByVal Value As Double)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Avg_OffLine(ptr) = Value
        End Set

    End Property
    Public Property AvgOffLineStdev(ByVal ptr As Integer) As Double
        Get
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Return Avg_OffLine_Stdev(ptr)
        End Get
        Set(ByVal Value As Double)
            If ptr > MaxPoints - 1 Then
                ptr = MaxPoints - 1
            End If
            Avg_OffLine_Stdev(ptr) = Value
        End Set

    End Property

    ' 
    ' Plot the points and save the plot images.
    ' 
    Public Sub GraphPoints()

        ' Redraw the graph.
        Me.clearGraph()

        ' Plot the points.
        Me.PlotGraph()

        ' Save the plot images.
        Me.SavePlotImages()

        ' The saved file is shown instead of gGraph, so the picture box holds an independent copy
        ' before gGraph is disposed.
        Me.ShowGraphImage()

        ' Get rid of the Graphic object on the form.
        Me.gGraph.Dispose()
        ' If the base image file is missing, gGraph is already Nothing here and SavePlotImages
        ' above fails first.
        Me.gGraph = Nothing
    End Sub


    ''' <summary>
    ''' Base images and the output image are all resolved as Image_Path &amp; "\" &amp; file name.
    ''' </summary>
    Private Image_Path As String = Application.StartupPath & "\images"
    ''' <summary>
    ''' Working image loaded from the base file by SetBaseImages, drawn on by PlotGraph and saved by
    ''' SavePlotImages.
    ''' </summary>
    Private gGraph As Image

    Public Property imagePath() As String
        Get
            Return Me.Image_Path
        End Get
        Set(ByVal Value As String)

            Me.Image_Path = Value

        End Set
    End Property
    Public Sub clearGraph()
        Me.picGraph.Image = Nothing
        ' Reloads gGraph from the base file, which discards any earlier plotting.
        SetBaseImages()

        Me.picGraph.Image = gGraph


    End Sub
    Public Sub SetBaseImages()

        If Not IsNothing(gGraph) Then
            gGraph = Nothing
        End If

        ' Load the image from file.
        If Len(Dir(Image_Path & "\" & BaseImage)) > 0 Then
            ' Dir returns an empty string for a missing file, so gGraph stays Nothing in that
            ' case.
            gGraph = System.Drawing.Image.FromFile(Image_Path & "\" & BaseImage)

        End If

    End Sub
    Public Sub SavePlotImages()

        ' Removes any earlier output before writing the new one.
        If Len(Dir(Image_Path & "\" & OutPut_ImageFileName)) > 0 Then
            File.Delete(Image_Path & "\" & OutPut_ImageFileName)
        End If
        gGraph.Save(Image_Path & "\" & OutPut_ImageFileName)

    End Sub

    ''' <summary>
    ''' The new name takes effect immediately only when it belongs to the current unit; otherwise it
    ''' is used once DistanceUnit switches to that unit.
    ''' </summary>
    Public Property SetBaseImageFT() As String
        Get
            Return BaseImageFT
        End Get
        Set(ByVal Value As String)
            BaseImageFT = Value
            If Distance_Unit = "Feet" Then BaseImage = Value
        End Set
    End Property
    Public Property SetBaseImageMT() As String
        Get
            Return BaseImageMT
        End Get
        Set(ByVal Value As String)
            BaseImageMT = Value
            If Distance_Unit = "Meters" Then BaseImage = Value
        End Set
    End Property
    Public Property SetBaseImageYD() As String
        Get
            Return BaseImageYD
        End Get
        Set(ByVal Value As String)
            BaseImageYD = Value
            If Distance_Unit = "Yards" Then BaseImage = Value
        End Set
    End Property
    Public Property OutPutImageFileName() As String
        Get
            Return OutPut_ImageFileName
        End Get
        Set(ByVal Value As String)
            OutPut_ImageFileName = Value
        End Set
    End Property
    Public Sub ShowGraphImage(Optional ByVal Graph As String = "")
        If Not IsNothing(Me.picGraph.Image) Then
            Me.picGraph.Image = Nothing
        End If

        ' Loads through LoadImage so the picture box does not keep the output file open, which
        ' lets the next SavePlotImages delete it.
        If Len(Dir(Image_Path & "\" & OutPut_ImageFileName)) > 0 Then
            Me.picGraph.Image = LoadImage(Image_Path & "\" & OutPut_ImageFileName)

        End If

    End Sub

    ''' <summary>
    ''' Returns a bitmap copy with the file stream already closed, or Nothing when the file does not
    ''' exist. A failed first open is retried once; a second failure propagates.
    ''' </summary>
    Private Function LoadImage(ByVal picPath As String) As Bitmap
        If Len(Dir(picPath)) > 0 Then
            Dim bm As Bitmap
            Dim str_fs As FileStream
            Try

                str_fs = New FileStream(picPath, FileMode.Open)

            Catch
                str_fs = New FileStream(picPath, FileMode.Open)

            End Try
            Try
                Using loaded As New Bitmap(str_fs)
                    ' A bitmap built from a stream needs that stream to stay open, so its pixels
                    ' are copied into bm before the stream is closed.
                    bm = New Bitmap(loaded)
                End Using
            Finally
                str_fs.Close()
            End Try
            Return bm
        Else
        End If


    End Function
    Private Sub PlotGraph()

        ' Any failing statement is skipped and the loop carries on, so a bad value or a Nothing
        ' gGraph yields a partial or empty plot rather than an exception.
        On Error Resume Next
        Dim grPlot As Graphics

        Dim X, Y As Integer
        Dim t As Integer
        Dim totalRadius As Integer
        Dim carryRadius As Integer


        ' Get a Graphics object as well so we can draw the graph.
        grPlot = Graphics.FromImage(gGraph)


        ' t walks the arrays from 0, and the loop stops at the first carry that is not positive,
        ' so shots after a zero entry are never drawn.
        t = 0

        Dim br As SolidBrush
        totalRadius = CType(System.Math.Floor(PlotSizeTotal / 2), Int32)

        carryRadius = CType(System.Math.Floor(PlotSize / 2), Int32)

        ' Plot all known points.
        Do While t < MaxPoints And Val(CStr(Avg_Carry(t))) > 0

            ' Each pass disposes the previous brush; the last one is disposed after the loop.
            If Not IsNothing(br) Then br.Dispose()
            br = New SolidBrush(Me.CarryColor(t))
            Dim penCarryColor As New Pen(Me.CarryColor(t), 2)
            Dim Margin As Integer = 0

            ' Example: width 680, MaxDistance 340, carry 170, carryRadius 10 gives 340 - 10 - 27 =
            ' 303 as the dot's left edge.
            X = CType(System.Math.Floor((ConvertToFeet(Avg_Carry(t)) * gGraph.Width / ConvertToFeet(MaxDistance)) - carryRadius - 27), Int32)

            ' Top edge of the carry dot; positive offline moves down from the centre line. Height
            ' 350, MaxWidth 125, offline 12.5, carryRadius 10 gives 175 + 35 - 10 - 11 = 189.
            Y = CType(System.Math.Floor((gGraph.Height / 2) + Val(ConvertToFeet(CStr(Avg_OffLine(t))) * gGraph.Height) / ConvertToFeet(MaxWidth)) - carryRadius - 11, Int32)
            ' Draws the dot at top-left (X, Y) with diameter PlotSize, so its centre is (X +
            ' carryRadius, Y + carryRadius).
            grPlot.FillEllipse(br, X, Y, PlotSize, PlotSize)

            Dim deviationX As Integer
            Dim deviationY As Integer

            ' The spread ellipse is drawn only when the carry deviation is positive; a zero
            ' offline deviation still gives a flat ellipse of height zero.
            If Avg_Carry_Stdev(t) > 0 Then
                ' Example: deviation 17 on MaxDistance 340 with width 680 gives a horizontal
                ' half-width of 34 pixels.
                deviationX = System.Math.Floor((ConvertToFeet(Avg_Carry_Stdev(t)) * gGraph.Width) / ConvertToFeet(MaxDistance))
                deviationY = System.Math.Floor((ConvertToFeet(Me.AvgOffLineStdev(t)) * gGraph.Height) / ConvertToFeet(MaxWidth))

                ' X + carryRadius and Y + carryRadius are the dot centre, so the ellipse is centred
                ' on the dot with full width 2 * deviationX.
                grPlot.DrawEllipse(penCarryColor, X - deviationX + carryRadius, Y - deviationY + carryRadius, (2 * deviationX), (2 * deviationY))


            End If

            ' The total ring and its connecting line are drawn only when a total distance has been
            ' set.
            If Avg_Total(t) > 0 Then
                Dim Xr As Integer
                Dim Yr As Integer
                ' Uses the same scaling and fixed 27 and 11 offsets as the carry dot, but with the
                ' ring's radius.
                Xr = CType(System.Math.Floor((ConvertToFeet(Avg_Total(t)) * gGraph.Width / ConvertToFeet(MaxDistance)) - totalRadius - 27), Int32)

                Yr = CType(System.Math.Floor((gGraph.Height / 2) + Val(ConvertToFeet(CStr(Avg_Total_OffLine(t))) * gGraph.Height) / ConvertToFeet(MaxWidth)) - totalRadius - 11, Int32)

                grPlot.DrawEllipse(penCarryColor, Xr, Yr, PlotSizeTotal, PlotSizeTotal)
                ' Runs from the carry dot centre to the left of the ring, (Xr, Yr + totalRadius).
                grPlot.DrawLine(penCarryColor, X + carryRadius, Y + carryRadius, Xr, Yr + totalRadius)

            End If

            ' The pen is created and disposed once per shot.
            penCarryColor.Dispose()
            t = t + 1
        Loop
        grPlot.Dispose()

        ' With no points drawn br is Nothing here; On Error Resume Next skips the failing Dispose.
        br.Dispose()


    End Sub
    ''' <summary>
    ''' Feet falls through to Case Else unchanged. Every use in PlotGraph divides a converted value
    ''' by a converted maximum in the same unit, so the factor cancels and pixel positions depend
    ''' only on the ratio.
    ''' </summary>
    Private Function ConvertToFeet(ByVal ConvertNbr As Double) As Double

        Select Case Distance_Unit
            Case "Yards"
                Return ConvertNbr * 3
            Case "Meters"
                Return ConvertNbr * 3.280839895
            Case Else
                Return ConvertNbr
        End Select
    End Function

    Private Sub picGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picGraph.MouseMove

    End Sub
End Class
