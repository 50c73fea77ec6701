Imports Xunit

Public Class FlightTests
    ''' <summary>The red pixels' extent in an image: left, top, right, bottom, and the row of the rightmost.</summary>
    Private Function RedExtent(ByVal img As Bitmap) As Integer()
        Dim r() As Integer = {Integer.MaxValue, Integer.MaxValue, -1, -1, -1}
        For x As Integer = 0 To img.Width - 1
            For y As Integer = 0 To img.Height - 1
                If img.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then
                    r(0) = Math.Min(r(0), x) : r(1) = Math.Min(r(1), y) : r(3) = Math.Max(r(3), y)
                    If x > r(2) Then r(2) = x : r(4) = y
                End If
            Next
        Next
        Return r
    End Function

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
        Assert.InRange(side(2) - 3, carry * 3 * 0.62 + 10 - 2, carry * 3 * 0.62 + 10 + 2)
        Assert.InRange(side(1), 120 - apex * 3 * 0.55 - 2, 120 - apex * 3 * 0.55 + 2)
        ' Top view: a third of the offline feet right of the centre line at 133 / 2.
        Dim top() As Integer = RedExtent(p.picTop.Image)
        Assert.True(carryOL > 10)
        Assert.InRange(top(4), carryOL + 66.5 - 2, carryOL + 66.5 + 2)
    End Sub
End Class
