Imports System.IO
Imports Xunit

Public Class VideoTests
    Private Shared Function Host(ByVal c As Control) As Control
        ' Each control is put on its own shown 360×400 form, so it has a window handle and a
        ' layout before use.
        Dim f As New Form With {.ClientSize = New Size(360, 400)}
        f.Controls.Add(c)
        f.Show()
        Return c
    End Function

    ' Lets window messages and timers run for up to the given seconds, or until done.
    Private Shared Sub Pump(ByVal seconds As Double, Optional ByVal done As Func(Of Boolean) = Nothing)
        ' DoEvents lets timers and posted messages run on this thread, and the 5 ms sleep keeps
        ' the loop from spinning. With no done check, it waits the full time.
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < until AndAlso (done Is Nothing OrElse Not done())
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    Private Shared Function Picture(ByVal p As cPlayer.player) As Bitmap
        ' The viewer is drawn into a bitmap of its own size, so pixels can be compared between
        ' frames or with drawn annotations.
        Dim b As New Bitmap(p._viewer.Width, p._viewer.Height)
        p._viewer.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
        Return b
    End Function

    ' The camera chosen in the device settings as a user does it, whose OK starts the live video;
    ' then a tee-off's capture, copied to the shot's file as Form1 does.
    Private Shared Function CaptureShot(ByRef savedAfter As Double) As String
        ' PreRoll and ClipLength of 1 each keep the clip short; the video folder must exist before
        ' a capture writes into it.
        Dim cv As cVideo.cVideo = CType(Host(New cVideo.cVideo With {.PreRoll = 1, .ClipLength = 1}), cVideo.cVideo)
        Directory.CreateDirectory(cv.VideoPath)
        Dim settings As New cVideo.frmDeviceSettings
        settings.SetRef(cv)
        settings.Show()
        settings.cboDevice.SelectedIndex = 0
        ' Choosing the first device and pressing OK is what starts the live video, which the next
        ' line checks.
        settings.cmdOK.PerformClick()
        Assert.True(cv.LiveVideoRunning)
        ' The live video runs for 1.5 s before the trigger.
        Pump(1.5)
        Dim status As String = Nothing
        ' The handler is attached only now, so the first status after StartCapture ends the wait
        ' below.
        AddHandler cv.status_update, Sub(msg) status = msg
        Dim trigger As Date = Date.Now
        cv.StartCapture()
        Pump(5, Function() status IsNot Nothing)
        ' This is the time from trigger to Video Saved. The first test expects 1 to 3 s, which
        ' includes the one second of ClipLength after the trigger.
        savedAfter = (Date.Now - trigger).TotalSeconds
        Assert.Equal("Video Saved", status)
        FileCopy(cv.VideoPath & "\capture2.avi", cv.VideoPath & "\shot.avi")
        Return cv.VideoPath & "\shot.avi"
    End Function

    <Fact>
    Public Sub ATeeOffSavesTheClipAroundItWhichThePlayerPlays()
        If RunElsewhere() Then Return
        Dim savedAfter As Double
        Dim clip As String = CaptureShot(savedAfter)
        Assert.InRange(savedAfter, 1, 3)
        Dim p As cPlayer.player = CType(Host(New cPlayer.player()), cPlayer.player)
        Dim selection As Long = -1
        Dim positions As New List(Of Long), states As New List(Of String)
        ' The tracking selection arrives as start and end frames, and only their difference is
        ' kept.
        AddHandler p.VideoTrackingSelectionChanged, Sub(s, e) selection = e - s
        AddHandler p.VideoSliderPos, Sub(pos) positions.Add(pos)
        AddHandler p.Player_StateChanged, Sub(s) states.Add(s)
        p.playFile(clip)
        Pump(6, Function() states.Contains("Stopped"))
        ' PreRoll + ClipLength seconds at the camera's 30 frames a second, played to the end.
        Assert.Equal(59, selection)
        Assert.Equal({"Running", "Stopped"}, states.ToArray())
        ' 2 s × 30 frames a second = 60 frames, numbered 0 to 59.
        Assert.Equal(59, positions.Last())
        ' More than 30 updates show the slider moved during playback, not only at the end.
        Assert.True(positions.Count > 30, positions.Count & " positions")
        Dim last As Bitmap = Picture(p)
        p.SeekStartVideo()
        ' The last frame is taken while stopped at the end, then the first after seeking to the
        ' start.
        Dim first As Bitmap = Picture(p)
        Dim differ As Integer = 0
        ' Every second pixel in each direction is sampled.
        For y As Integer = 0 To first.Height - 1 Step 2
            For x As Integer = 0 To first.Width - 1 Step 2
                If first.GetPixel(x, y) <> last.GetPixel(x, y) Then differ += 1
            Next
        Next
        Assert.True(differ > 100, differ & " pixels differ between the first and the last frame")
    End Sub

    <Fact>
    Public Sub PauseStepAndQuarterSpeedAsForm1SControlsUseThem()
        If RunElsewhere() Then Return
        ' CaptureShot takes its argument ByRef; the literal 0 lets the timing be discarded.
        Dim clip As String = CaptureShot(0)
        Dim p As cPlayer.player = CType(Host(New cPlayer.player()), cPlayer.player)
        Dim position As Long = -1, state As String = ""
        AddHandler p.VideoSliderPos, Sub(pos) position = pos
        AddHandler p.Player_StateChanged, Sub(s) state = s
        p.setPlayerFile = clip
        ' setPlayerFile only chooses the file; entering speed 1 starts playback.
        p.ReplayVideo_EnterSpeed(1)
        Pump(0.5)
        ' Form1's play button waits for "Pause" to show the play icon again.
        p.pauseVideo()
        Assert.Equal("Pause", state)
        Dim paused As Long = position
        Pump(0.3)
        Assert.Equal(paused, position)
        p.StepForwardVideo()
        ' Each step moves exactly one frame: +1, then two steps back give paused − 1.
        Assert.Equal(paused + 1, position)
        p.StepBackVideo()
        p.StepBackVideo()
        Assert.Equal(paused - 1, position)
        p.SeekStartVideo()
        Assert.Equal(0, position)
        p.ReplayVideo_EnterSpeed(0.25)
        Assert.Equal("Running", state)
        ' At a quarter speed, 1 s plays about 30 × 0.25 = 7.5 frames; the range 2 to 9 allows for
        ' start-up delay.
        Pump(1)
        ' 30 frames a second at a quarter of the speed.
        Assert.InRange(position, 2, 9)
    End Sub

    ' With no device file yet, the camera's start asks for the device settings, whose Test shows
    ' the chosen camera's live picture on the screen (its frames' green, not the control's black).
    <Fact>
    Public Sub TestInTheDeviceSettingsShowsTheLivePicture()
        If RunElsewhere() Then Return
        ' The handler runs inside the dialog that init shows, so its results are read only after
        ' init returns.
        Dim cv As cVideo.cVideo = CType(Host(New cVideo.cVideo()), cVideo.cVideo)
        Dim green As Integer = -1, rate As Single
        WhenShown("frmDeviceSettings", Sub(f)
                                           Dim settings As cVideo.frmDeviceSettings = CType(f, cVideo.frmDeviceSettings)
                                           settings.cboDevice.SelectedIndex = 0
                                           settings.butTest.PerformClick()
                                           Pump(1.5)
                                           Dim seen As New Bitmap(settings.icPrev.Width, settings.icPrev.Height)
                                           ' The preview is copied from the screen, so the check
                                           ' sees what is displayed at the preview's place.
                                           Graphics.FromImage(seen).CopyFromScreen(settings.icPrev.PointToScreen(Point.Empty), Point.Empty, seen.Size)
                                           ' This counts the pixels of the middle column that
                                           ' exactly match the frames' green; more than 100 rows
                                           ' are required.
                                           green = Enumerable.Range(0, seen.Height).Count(Function(y) seen.GetPixel(seen.Width \ 2, y).ToArgb() = Color.FromArgb(24, 72, 40).ToArgb())
                                           ' A fractional rate that the camera offers, chosen where a comma is the decimal sign.
                                           Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                                           ' Str ignores the current culture and writes a period,
                                           ' while the culture set above uses a comma as the
                                           ' decimal sign.
                                           settings.cboFrameRate.SelectedItem = Str(7.5)
                                           rate = settings.icPrev.DeviceFrameRate
                                           ' Cancel closes the dialog, so init can return.
                                           settings.cmdCancel.PerformClick()
                                       End Sub)
        cv.init()
        Assert.True(green > 100, green & " green pixels")
        Assert.Equal(7.5F, rate)
    End Sub

    Private Shared Sub Drag(ByVal viewer As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        ' Control's protected mouse handlers are invoked directly: down at the first point, then
        ' move and up at the second, as one left-button drag.
        For Each e As String In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
            Dim at As Boolean = e = "OnMouseDown"
            GetType(Control).GetMethod(e, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(viewer, {New MouseEventArgs(MouseButtons.Left, 1, If(at, x1, x2), If(at, y1, y2), 0)})
        Next
    End Sub

    <Fact>
    Public Sub ALineAndACircleDrawnOnAShotAreThereWhenItsAnnotationsAreLoadedAgain()
        Dim p As cPlayer.player = CType(Host(New cPlayer.player()), cPlayer.player)
        Dim file As String = Path.GetTempFileName()
        p.line_tool()
        ' The line from (40,50) to (140,150) has its midpoint at (90,100), which is checked below.
        Drag(p._viewer, 40, 50, 140, 150)
        p.circle_tool()
        ' (200,230) is the midpoint of the left side of the dragged box, which is expected yellow
        ' below.
        Drag(p._viewer, 200, 200, 260, 260)
        p.SaveAnnotation(file)
        p.clearAnnotation()
        ' After clearing, the line's midpoint is no longer yellow.
        Assert.NotEqual(Color.Yellow.ToArgb(), Picture(p).GetPixel(90, 100).ToArgb())
        p.LoadAnnotation(file)
        Dim b As Bitmap = Picture(p)
        Assert.Equal(Color.Yellow.ToArgb(), b.GetPixel(90, 100).ToArgb())
        Assert.Equal(Color.Yellow.ToArgb(), b.GetPixel(200, 230).ToArgb())
        IO.File.Delete(file)
    End Sub
End Class
