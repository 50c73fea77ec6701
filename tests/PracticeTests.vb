Imports Xunit

Public Class PracticeTests
    ' With the height bar at 30, plotLine puts 65 yards on row 400 and 101 yards on row 380.
    Private Const Ini As String = "[PracticeStamp]" & vbLf & "TrackBar=30" & vbLf & "FlagPosX=379" & vbLf & "FlagPosY=400" & vbLf

    ' The range as Form1 sets it up at start.
    Private Shared Function NewRange() As cPractice.cPractice
        ' The flag and height bar are written to VectorPro.ini in the program folder before the
        ' range is built. InitializePractice and plotLine then start from these known values, not
        ' from whatever an earlier test saved; the drag test below depends on this reset.
        IO.File.WriteAllText(ProgramFolder.Folder & "/VectorPro.ini", Ini)
        Dim cp As New cPractice.cPractice()
        cp.StartupPath = Application.StartupPath
        cp.speed_Unit = "MPH"
        cp.dist_Unit = "Yards"
        cp.CodecPath = Application.StartupPath & "\codec"
        cp.VectorProINI_File = Application.StartupPath & "\VectorPro.ini"
        ' Units and file paths are assigned before InitializePractice. The base image is loaded
        ' before plotLine and the stamp are drawn, so each plot starts from the unmarked picture.
        cp.InitializePractice()
        cp.LoadPracticeImage(Application.StartupPath & "\images\practicedef.bmp", 1)
        cp.PraticeImagePathFileNameBase = Application.StartupPath & "\images\practicedef.bmp"
        cp.PraticeImagePathFileName = Application.StartupPath & "\images\Practice.bmp"
        cp.plotLine()
        cp.AddPracticeStamp()
        Return cp
    End Function

    ' Plots a 220 ft/s drive as Form1 does, with the carry that the flight model gives, and returns it.
    Private Shared Function Plot(ByVal cp As cPractice.cPractice) As Double
        Dim carry, carryOL, total, totalOL, roll, alt, time As Double
        ' asFlight and asGetFlightYd are called on the type, not on cp. The flight that asFlight
        ' computes is what asGetFlightYd reads back, so these two calls must stay in this order;
        ' only carry is used afterwards.
        cPractice.cPractice.asFlight(220, 12, 2800, 0, 0)
        cPractice.cPractice.asGetFlightYd(carry, carryOL, total, totalOL, roll, alt, time)
        ' The plot gets the same launch values as the flight above plus that flight's carry, so
        ' the expected label can be worked out from carry exactly.
        cp.GetPlotData(Color.Yellow, 220, 12, 2800, 0, 0, carry, 0)
        Return carry
    End Function

    Private Shared Function Info(ByVal cp As cPractice.cPractice) As String
        ' The distance text that GetPlotData writes is read straight from the range's
        ' lPracticeInfo label.
        Return cp.Controls("lPracticeInfo").Text
    End Function

    Private Shared Sub Mouse(ByVal viewer As Control, ByVal e As String, ByVal x As Integer, ByVal y As Integer)
        ' Invokes the protected Control method named by e through reflection. The viewer's mouse
        ' handlers run with a left-button event at (x, y) as they would for a real one, with no
        ' window message involved.
        GetType(Control).GetMethod(e, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(viewer, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub PlotsTheShotOnTheRangeWithItsDistanceToThePin()
        If RunElsewhere() Then Return
        Dim cp As cPractice.cPractice = NewRange()
        Dim carry As Double = Plot(cp)
        ' The wide range only checks that the flight model gave a plausible drive; the exact value
        ' comes from the model.
        Assert.InRange(carry, 100, 300)
        ' The pin stands at 65 yards, so a carry of 230.4 would have to read "Distance to Pin:
        ' 165.4 Yards". Math.Abs keeps the figure positive for a shot that lands short.
        Assert.Equal("Distance to Pin: " & Format(Math.Abs(carry - 65), "#.#") & " Yards", Info(cp))
        Using plotted As New Bitmap(Application.StartupPath & "/images/Practice.bmp"), base As New Bitmap(Application.StartupPath & "/images/practicedef.bmp")
            Dim dots As Integer = 0
            For y As Integer = 0 To plotted.Height - 1
                For x As Integer = 0 To plotted.Width - 1
                    If plotted.GetPixel(x, y).ToArgb() = Color.Yellow.ToArgb() Then dots += 1
                    ' Every base pixel must be non-yellow, so each yellow pixel counted in
                    ' Practice.bmp was drawn by the plot; the loop walks the plotted bitmap's
                    ' size, so the base must be at least as large.
                    Assert.NotEqual(Color.Yellow.ToArgb(), base.GetPixel(x, y).ToArgb())
                Next
            Next
            ' Requiring more than 20 pixels keeps a single stray yellow pixel from passing for a
            ' plotted dot.
            Assert.True(dots > 20, dots & " yellow pixels")
        End Using
    End Sub

    <Fact>
    Public Sub TheFlagDraggedInDesignModeIsSavedAndUsedByTheNextPlot()
        If RunElsewhere() Then Return
        Dim cp As cPractice.cPractice = NewRange()
        Dim viewer As Control = cp.Controls("picOvr")
        ' The 100x50 flag stamp stands on (379, 400); it is taken by its middle and let go 20 rows up.
        Mouse(viewer, "OnMouseDown", 379, 375)
        Mouse(viewer, "OnMouseMove", 379, 365)
        Mouse(viewer, "OnMouseMove", 379, 355)
        Mouse(viewer, "OnMouseUp", 379, 355)
        Dim saved As String = IO.File.ReadAllText(ProgramFolder.Folder & "/VectorPro.ini")
        Assert.Contains("FlagPosX=379", saved)
        ' The flag moves by the drag distance: 400 - (375 - 355) = 380, with x unchanged at 379.
        Assert.Contains("FlagPosY=380", saved)
        Dim carry As Double = Plot(cp)
        ' Row 380 is where plotLine puts 101 yards, so the same drive is now measured against 101.
        ' This shows the dragged flag is used by the next plot, not only saved.
        Assert.Equal("Distance to Pin: " & Format(Math.Abs(carry - 101), "#.#") & " Yards", Info(cp))
    End Sub
End Class
