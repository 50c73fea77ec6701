Imports System.IO
Imports Xunit

Public Class ShotSummaryTests
    <Fact>
    Public Sub DrawsTheFieldGraphOfTheShotsAndSavesIt()
        If RunElsewhere() Then Return
        Dim g As New cShotSummary.cShotSummary()
        g.AvgCarry(0) = 170
        g.AvgOffLine(0) = 12.5
        g.CarryColor(0) = Color.Red
        g.AvgTotal(0) = 190
        g.AvgTotalOffline(0) = 15
        g.AvgCarry(1) = 220
        g.AvgOffLine(1) = -20
        g.CarryColor(1) = Color.Blue
        g.GraphPoints()
        Dim saved As New Bitmap(Folder & "/images/Graph.bmp")
        ' Yards on the 700 x 350 field: carry 170 and offline 12.5 put the dot's centre at (323, 199).
        Assert.Equal(Color.Red.ToArgb(), saved.GetPixel(323, 199).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), saved.GetPixel(425, 108).ToArgb())
        Assert.NotNull(g.Graph_Image)
    End Sub
End Class
