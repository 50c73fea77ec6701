Imports Xunit

''' <summary>
''' The ball flight through vData and cProfile. The vData tests run in the child process: a vData
''' left behind without its engine mapping would take the engine's later messages in this one.
''' </summary>
Public Class FlightTests
    ''' <summary>Of the red pixels in an image: the top row, the rightmost column and the top row in it.</summary>
    Private Function RedExtent(ByVal img As Bitmap) As Integer()
        Dim r() As Integer = {Integer.MaxValue, -1, -1}
        For x As Integer = 0 To img.Width - 1
            For y As Integer = 0 To img.Height - 1
                If img.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then
                    r(0) = Math.Min(r(0), y)
                    If x > r(1) Then r(1) = x : r(2) = y
                End If
            Next
        Next
        Return r
    End Function

    <Fact>
    Public Sub VDataFliesTheShotInTheWeatherSetThroughIt()
        If RunElsewhere() Then Return
        Dim vd As New VectorData.vData()
        Dim carry, carryOL, total, totalOL, roll, apex, time As Double
        vd.SetWeather(0, 70, 50, 29.92, 0, 0)
        vd.FlyBall(244.9, 10.9, 2686, 0, 0, False)
        vd.GetFlight(carry, carryOL, total, totalOL, roll, apex, time)
        ' 167 mph, 10.9 degrees and 2,686 rpm carry about 260 yards.
        Assert.InRange(carry, 250, 270)
        Assert.InRange(roll, 5, 30)
        Dim high As Double
        vd.SetWeather(5000, 70, 50, 29.92, 0, 0)
        vd.FlyBall(244.9, 10.9, 2686, 0, 0, False)
        vd.GetFlight(high, carryOL, total, totalOL, roll, apex, time)
        Assert.True(high > carry + 10, high & " yd at 5,000 ft")
        ' A wind from the right blows the ball left.
        vd.SetWeather(0, 70, 50, 29.92, 15, 90)
        vd.FlyBall(244.9, 10.9, 2686, 0, 0, False)
        vd.GetFlight(carry, carryOL, total, totalOL, roll, apex, time)
        Assert.True(carryOL < -5, carryOL & " yd offline")
    End Sub

    <Fact>
    Public Sub VDataFlightArrayHoldsTheFlightInFeet()
        If RunElsewhere() Then Return
        Dim vd As New VectorData.vData()
        Dim carry, carryOL, total, totalOL, roll, apex, time As Double
        vd.FlyBall(220, 12, 3000, -600, 2, False)
        vd.GetFlight(carry, carryOL, total, totalOL, roll, apex, time)
        Dim arr(200, 3) As Double
        vd.GetFlightArray(arr)
        Dim last As Integer = vd.FlightArrayMaxPoint
        ' The landing point is the carry in feet; the highest point is the apex, which GetFlight gives in feet.
        Assert.InRange(arr(last, 0), carry * 3 - 2, carry * 3 + 1)
        Assert.InRange(arr(last, 1), carryOL * 3 - 2, carryOL * 3 + 1)
        Dim top As Double = 0
        For i As Integer = 0 To last
            top = Math.Max(top, arr(i, 2))
        Next
        Assert.InRange(top, apex - 2, apex + 1)
    End Sub

    <Fact>
    Public Sub VDataWorksOutTheClubFromTheShotGivenIt()
        If RunElsewhere() Then Return
        ' The shot given: 244.9 ft/s, 10.9 degrees up, 2,686 rpm back spin, 300 rpm side spin, 2 degrees
        ' right (no engine has written one).
        Dim vd As New VectorData.vData()
        Dim club As Double = -1
        vd.GetClubInformation(244.9, 10.9, 2686, 300, 2, club)
        ' A smash of about 1.45 and a face lofted above the launch.
        Assert.InRange(CDbl(vd.ClubSpeedMPH), 110, 120)
        Assert.InRange(CDbl(vd.ClubEffectiveLoft), 11, 16)
        ' The laser's club speed is kept: 150 ft/s is 102.3 mph.
        club = 150
        vd.GetClubInformation(244.9, 10.9, 2686, 300, 2, club)
        Assert.Equal("102.3", vd.ClubSpeedMPH)
    End Sub

    <Fact>
    Public Sub ProfilePlotsTheFlightOfTheBallFigures()
        If RunElsewhere() Then Return
        Dim p As New cProfile.profile()
        ' As Form1's DrawPlot: base images, a sliced drive plotted, saved and shown.
        p.SetBaseImages()
        p.PlotBallFlight(244.9, 10.9, 2686, -600, 0, Color.Red)
        p.SavePlotImages()
        p.ShowTopSideViewImages()
        Dim carry, carryOL, total, totalOL, roll, apex, time As Double
        p.GetFlight(carry, carryOL, total, totalOL, roll, apex, time)
        ' Side view: 0.62 px per ft downrange from x = 10, 0.55 px per ft of height below y = 120.
        Dim side() As Integer = RedExtent(p.picSide.Image)
        Assert.InRange(side(1) - 3, carry * 3 * 0.62 + 10 - 2, carry * 3 * 0.62 + 10 + 2)
        Assert.InRange(side(0), 120 - apex * 3 * 0.55 - 2, 120 - apex * 3 * 0.55 + 2)
        ' Top view: a third of the offline feet right of the centre line at 133 / 2.
        Dim top() As Integer = RedExtent(p.picTop.Image)
        Assert.True(carryOL > 10)
        Assert.InRange(top(2), carryOL + 66.5 - 2, carryOL + 66.5 + 2)
        ' Cleared while the working folder holds no file, the views still go back to the bare bases.
        Dim here As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        p.clearProfile()
        IO.Directory.Delete(Environment.CurrentDirectory)
        Environment.CurrentDirectory = here
        Assert.Equal(-1, RedExtent(p.picTop.Image)(1))
    End Sub
End Class
