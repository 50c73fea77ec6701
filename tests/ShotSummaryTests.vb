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
        ' A yards base image and an output file of the caller's, and a total ring twice the dot: the
        ' graph is drawn on that base, saved under that name and shown; the ring (364, 206) +- 20.
        Using green As New Bitmap(700, 350)
            Graphics.FromImage(green).Clear(Color.Green)
            green.Save(Folder & "/images/GreenBase.bmp")
        End Using
        g.SetBaseImageYD = "GreenBase.bmp"
        g.OutPutImageFileName = "Graph2.bmp"
        g.PlotSize_Total_Diameter = 40
        g.GraphPoints()
        Using saved2 As New Bitmap(Folder & "/images/Graph2.bmp")
            Assert.Equal(Color.Green.ToArgb(), saved2.GetPixel(5, 5).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), saved2.GetPixel(384, 206).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), saved2.GetPixel(364, 186).ToArgb())
        End Using
        Assert.Equal(Color.Green.ToArgb(), CType(g.Graph_Image, Bitmap).GetPixel(5, 5).ToArgb())
    End Sub
End Class
