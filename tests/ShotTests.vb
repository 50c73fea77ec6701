Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports Xunit

''' <summary>Shots in the main window: received from the engine, the club sensor and out on the
''' serial port (behind the licence checks), navigated, deleted, cleared; the what-if analysis.</summary>
Public Class ShotTests
    Private Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal name As String) As Integer
    Private Declare Function read Lib "libc" (ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
    Private Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr

    ''' <summary>A pseudo-terminal standing in for the COM port of that name in the program's folder: its other end.</summary>
    Private Shared Function Port(ByVal name As String) As Integer
        Dim fd As Integer = posix_openpt(&H902) ' read and write, not the controlling terminal, no waiting
        grantpt(fd)
        unlockpt(fd)
        symlink(Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(fd)), Folder & "/" & name)
        Return fd
    End Function

    ''' <summary>
    ''' A club sensor's device sends these bytes on the port named, which the sensor opens as its setter
    ''' does (its names are Windows' ones, which Mono's port list never holds), and the port reports them
    ''' (Mono's SerialPort raises no DataReceived). Behind ClubSensor's licence check, as a passed check
    ''' leaves it.
    ''' </summary>
    Private Shared Sub Send(ByVal sensor As ClubSensor.ClubSensor, ByVal portField As String, ByVal name As String, ByVal baud As Integer, ByVal bytes() As Byte)
        Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim fd As Integer = Port(name)
        Dim sp As IO.Ports.SerialPort = sensor.GetType().GetProperty(portField, Hidden).GetValue(sensor)
        Assert.True(sensor.GetType().GetMethod("SetComPort", Hidden).Invoke(sensor, New Object() {sp, name, baud}))
        sensor.GetType().GetField("SecurityPassed", Hidden).SetValue(sensor, True)
        write(fd, bytes, New IntPtr(bytes.Length))
        Pump(Function() sp.BytesToRead = bytes.Length, 5)
        sensor.GetType().GetMethod(portField & "_DataReceived", Hidden).Invoke(sensor, New Object() {sp, Nothing})
    End Sub

    ''' <summary>
    ''' Behind the licence check, as Engine_Start goes on after it: the memory mapped and the engine
    ''' stand-in run from its folder with these shots, until the window has taken those with a ball.
    ''' </summary>
    Private Shared Sub Shoot(ByVal f As VectorPro.Form1, ByVal ParamArray shots() As String)
        f.vd.StartFileMapping(5414900)
        Dim engine As Process = RunEngine()
        engine.StandardInput.Write(String.Join(vbLf, shots) & vbLf)
        engine.StandardInput.Close()
        Dim count As String = CStr(f.CurrentShortNbr + shots.Count(Function(s) Val(s) > 0))
        Pump(Function() Find(f, "lShotMaxCnt").Text = count, 10 + 5 * shots.Length)
        f.vd.Engine_ShutDown()
        If Not engine.WaitForExit(5000) Then engine.Kill()
    End Sub

    ''' <summary>The anonymous shots in the database, each as its columns joined by "|".</summary>
    Private Shared Function Saved(ByVal columns As String) As List(Of String)
        Return Rows(Folder & "/v.mdb", "SELECT " & columns & " FROM tShotData WHERE fk_tCustomer = -1 ORDER BY ID").ToList()
    End Function

    ''' <summary>Whether a flight is drawn (in yellow) in a profile's side view.</summary>
    Private Shared Function Plotted(ByVal p As cProfile.profile) As Boolean
        Dim b As Bitmap = p.picSide.Image
        Return Enumerable.Range(0, b.Width * b.Height).Any(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width).ToArgb() = Color.Yellow.ToArgb())
    End Function

    Private Shared Function Texts(ByVal f As Form, ByVal names As String) As String
        Return String.Join(" ", names.Split(" "c).Select(Function(n) Find(f, n).Text))
    End Function

    ''' <summary>The colour the grid paints a cell with.</summary>
    Private Shared Function Back(ByVal grid As C1FlexGrid, ByVal row As Integer, ByVal col As Integer) As Color
        Dim look() As Object = {row, col, Color.Empty, Color.Empty, Nothing}
        grid.GetType().GetMethod("CellLook", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, look)
        Return CType(look(2), Color)
    End Function

    <Fact>
    Public Sub AShotFromTheEngineIsSavedShownPlottedAndItsFilesCopied()
        If RunElsewhere() Then Return
        ' The video folder is there already, without the anonymous shots' folder in it.
        Directory.CreateDirectory(Folder & "/StudentFiles")
        Dim f As VectorPro.Form1 = MainWindow()
        ' With no student the shots are anonymous; one where no ball was seen is not counted.
        Shoot(f, "220 12 2 3000 -600", "0 0 0 0 0", "150 18 -3 6500 400")
        Dim rows As List(Of String) = Saved("ID, Shot_Nbr, Ball_Speed, Launch, Back_Spin, Side_Spin, Side_Angle, BallFile")
        Dim id As String = rows(1).Split("|"c)(0), ballFile As String = rows(1).Split("|"c)(7)
        Assert.Equal({"2", id & "|2|150|18|6500|400|-3.0|" & ballFile}, {CStr(rows.Count), rows(1)})
        Assert.EndsWith("_" & id & ".bmp", ballFile)
        ' The readouts and gauges show the last shot: 150 ft/s in the INI's MPH; side spin and side
        ' angle as size and direction.
        Assert.Equal("102.3 18.0° 6500 400 Hook 3° Pull", Texts(f, "lBallSpeed lLaunch lBackSpin lSideSpin lSideSpinTxt lsideAngle lSideAngleTxt"))
        Assert.Equal(106 + 47, CObj(Find(f, "RImage4")).Rotation)
        Assert.Equal(137 + 9, CObj(Find(f, "RImage5")).Rotation)
        Assert.Equal("-3.0 Pull", Find(Find(f, "vImpact1"), "lBallPath").Text)
        ' The grid: the average row (with the carries' sample deviation) above the two shots.
        Dim grid As C1FlexGrid = Find(f, "grdShot")
        Assert.Equal({Nothing, 1, 2}, {grid.GetData(1, "Shot"), grid.GetData(2, "Shot"), grid.GetData(3, "Shot")})
        Dim carry1 As Double = grid.GetData(2, "Carry"), carry2 As Double = grid.GetData(3, "Carry")
        Assert.Equal((150 + 150 * 3600 / 5280) / 2, grid.GetData(1, "BallSpeed"), 6)
        Assert.Equal(Math.Abs(carry1 - carry2) / Math.Sqrt(2), grid.GetData(1, "CarryStd"), 6)
        ' The practice range and the ball flight plotted; the engine's images copied for the shot.
        Assert.StartsWith("Distance to Pin:", Find(Find(f, "cp"), "lPracticeInfo").Text)
        Assert.True(Plotted(Find(f, "ProfileInstruction")))
        Dim student As String = f.StudentPath.Replace("\", "/") & "/"
        Assert.True(File.Exists(student & ballFile) And File.Exists(student & ballFile.Replace(".", "pv.")))
    End Sub

    <Fact>
    Public Sub TheArrowsAndAGridRowShowTheirShot()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Shoot(f, "220 12 2 3000 -600", "150 18 -3 6500 400")
        Dim grid As C1FlexGrid = Find(f, "grdShot")
        Dim readouts As Func(Of String) = Function() Texts(f, "lShotCnt lBallSpeed lLaunch lSideSpin lsideAngle lSideAngleTxt") & " " & Find(Find(f, "vImpact1"), "lBallPath").Text & " " & grid.RowSel
        Dim range As Control = Find(Find(f, "cp"), "lPracticeInfo")
        Click(Find(f, "lDecrCurrentShot"))
        Dim first As String = readouts(), firstPlot As String = range.Text
        Assert.Equal("1 150.0 12.0° 600 2° Push 2° Push 2", first)
        ' Shot 1 is the lowest and the last shot the highest.
        Click(Find(f, "lDecrCurrentShot"))
        Assert.Equal(first, readouts())
        Click(Find(f, "lincrCurrentShot"))
        Click(Find(f, "lincrCurrentShot"))
        Assert.Equal("2 102.3 18.0° 400 3° Pull -3° Pull 3", readouts())
        Assert.NotEqual(firstPlot, range.Text)
        ' A click on shot 1's row (the average row is above it).
        grid.Row = 2
        Click(grid)
        Assert.Equal(first, readouts())
        Assert.Equal(firstPlot, range.Text)
    End Sub

    <Fact>
    Public Sub AShotDeletedFromItsRowMenuOrAsTheLastGoesFromDatabaseGridAndFolder()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Shoot(f, "220 12 2 3000 -600", "150 18 -3 6500 400", "180 15 0 4500 0")
        Dim grid As C1FlexGrid = Find(f, "grdShot")
        Dim student As String = f.StudentPath.Replace("\", "/") & "/"
        Dim rows As List(Of String) = Saved("ID, BallFile")
        Dim carry() As Double = {grid.GetData(2, "Carry"), grid.GetData(3, "Carry"), grid.GetData(4, "Carry")}
        ' A right press on shot 2's row, then Delete in its menu.
        Dim y As Integer = 0, mouse As Action(Of String, MouseButtons) = Sub(name, button) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(button, 1, 5, y, 0)})
        Do
            y += 1
            mouse("OnMouseMove", MouseButtons.None)
        Loop Until grid.MouseRow = 3
        mouse("OnMouseDown", MouseButtons.Right)
        grid.ContextMenuStrip.Items("delShot").PerformClick()
        Assert.Equal({rows(0), rows(2)}, Saved("ID, BallFile"))
        Assert.False(File.Exists(student & rows(1).Split("|"c)(1)))
        Assert.Equal({Nothing, 1, 3}, {grid.GetData(1, "Shot"), grid.GetData(2, "Shot"), grid.GetData(3, "Shot")})
        Assert.Equal((carry(0) + carry(2)) / 2, grid.GetData(1, "Carry"), 6)
        Assert.Equal((carry(0) + carry(2)) / 2, Val(Find(f, "lCarryDistanceAvg").Text), 1)
        ' The delete button takes the last shot once confirmed.
        WhenShown("frmDel", Sub(d) Click(Find(d, "butYes")))
        Click(Find(f, "picDelete"))
        Assert.Equal({rows(0)}, Saved("ID, BallFile"))
        Assert.False(File.Exists(student & rows(2).Split("|"c)(1)))
        Assert.Equal("1 3", Find(f, "lShotMaxCnt").Text & " " & grid.Rows.Count)
        Assert.Equal(carry(0), grid.GetData(1, "Carry"), 6)
        Assert.Equal(carry(0), Val(Find(f, "lCarryDistanceAvg").Text), 1)
    End Sub

    <Fact>
    Public Sub ResetClearsTheShotsShownAndKeepsThemSavedAskingUntilToldNotTo()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Dim reset As ToolStripItem = CType(Find(f, "ts"), ToolStrip).Items("butReset")
        Dim cleared As Func(Of String) = Function() Texts(f, "lShotCnt lShotMaxCnt lBallSpeed lCarryDistanceAvg") & " " & CType(Find(f, "grdShot"), C1FlexGrid).Rows.Count
        Shoot(f, "220 12 2 3000 -600")
        WhenShown("frmRefresh", Sub(d)
                                    CType(Find(d, "chkWarn"), CheckBox).Checked = True
                                    Click(Find(d, "butYes"))
                                End Sub)
        reset.PerformClick()
        Assert.Equal("-- -- --- --- 1", cleared())
        Assert.Equal(1, Saved("ID").Count)
        Assert.Equal("FALSE", New VectorData.cFileIni().GetIniKeyValue(Folder & "/VectorPro.ini", "Shot", "ShowRefreshMsg", ""))
        ' Told not to ask, the next reset clears at once (a dialog would be closed unanswered).
        Shoot(f, "150 18 -3 6500 400")
        WhenShown("frmRefresh", Sub(d) d.Close())
        reset.PerformClick()
        Assert.Equal("-- -- --- --- 1", cleared())
        Assert.Equal(2, Saved("ID").Count)
    End Sub

    ''' <summary>Carry and total of the drive below at a launch angle and back spin, by the flight model.</summary>
    Private Shared Function Flight(ByVal launch As Double, ByVal spin As Double) As Double()
        Dim carry, offline, total, totalOffline, roll, height, time As Double
        Dim model As New cProfile.profile()
        model.FlyBall(220, launch, spin, -600, 2)
        model.GetFlight(carry, offline, total, totalOffline, roll, height, time)
        Return {carry, total}
    End Function

    <Fact>
    Public Sub AnalyzeFillsTheWhatIfTableAroundTheShotColouredAgainstItsFlight()
        If RunElsewhere() Then Return
        Dim f As New VectorPro.Form1()
        f.Show()
        ' A drive typed in as the INI's units show it: 150 MPH (220 ft/s), 12 degrees up, 3000 rpm
        ' back spin, 600 rpm of slice, 2 degrees right.
        Dim typed() As String = {"150", "12", "3000", "-600", "2"}, boxes() As String = {"txtBallSpeed", "txtLaunch", "txtBackSpin", "txtSideSpin", "txtSideAngle"}
        For i As Integer = 0 To 4
            Find(f, boxes(i)).Text = typed(i)
        Next
        Click(Find(f, "butAnalyze"))
        Dim shot() As Double = Flight(12, 3000)
        Assert.Equal(shot(0).ToString("0.0"), Find(f, "lCarry").Text)
        ' Launch angles 9 to 15 by halves across, back spins 1250 to 4750 by 250 down; each cell the
        ' carry, yellow at the shot, red if shorter, green if longer, black within a yard.
        Dim grid As C1FlexGrid = Find(f, "grdAnal")
        Assert.Equal({9.0, 15.0, 1250, 4750}, {grid.GetData(0, 1), grid.GetData(0, 13), grid.GetData(1, 0), grid.GetData(15, 0)})
        For r As Integer = 1 To 15
            For c As Integer = 1 To 13
                Dim carry As Double = Flight(grid.GetData(0, c), grid.GetData(r, 0))(0)
                Assert.Equal(carry, grid.GetData(r, c), 6)
                Dim look As Color = If(r = 8 And c = 7, Color.Yellow, If(carry < shot(0) - 1, Color.Red, If(carry > shot(0) + 1, Color.LimeGreen, Color.Black)))
                Assert.Equal(look.ToArgb(), Back(grid, r, c).ToArgb())
            Next
        Next
        Assert.True(Plotted(Find(f, "profileFitting")))
        ' Total instead of carry; then a ball speed under 10 leaves the table as it is.
        CType(Find(f, "cmbAnalysis"), ComboBox).SelectedIndex = 1
        Assert.Equal(Flight(15, 4750)(1), grid.GetData(15, 13), 6)
        Find(f, "txtBallSpeed").Text = "5"
        Click(Find(f, "butAnalyze"))
        Assert.Equal(Flight(15, 4750)(1), grid.GetData(15, 13), 6)
    End Sub

    <Fact>
    Public Sub EachShotGoesOutOnTheSerialPortThatTheIniNames()
        If RunElsewhere() Then Return
        ' The keys as VectorProLinksUpdate writes them; a pseudo-terminal stands in for COM2.
        Dim ini As New VectorData.cFileIni()
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "Setup", "Serial", "True")
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "Setup", "Port", "Com2")
        Dim com2 As Integer = Port("COM2")
        Dim f As VectorPro.Form1 = MainWindow()
        Shoot(f, "150 12 -3.25 3000 -600", "198.5 14.75 2.75 2900 -480")
        ' STX, ft/s, launch, side angle, back and side spin in rev/s, the sum's low and high byte, CR;
        ' the second shot's low byte is above 127.
        Dim expected As String = ""
        For Each body As String In {Chr(2) & "150.012.00-03.250050.0-010.0", Chr(2) & "198.514.75002.750048.3-008.0"}
            Dim sum As Integer = body.Sum(Function(c) AscW(c))
            expected &= body & ChrW(sum Mod 256) & ChrW(sum \ 256) & vbCr
        Next
        Dim packet(99) As Byte
        Dim n As Integer = Math.Max(read(com2, packet, New IntPtr(100)).ToInt32(), 0)
        Assert.Equal(expected, Text.Encoding.GetEncoding(28591).GetString(packet, 0, n))
    End Sub

    <Fact>
    Public Sub AClubSpeedFromTheLaserSensorIsTheShotsClubSpeed()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        ' The laser's frame: four hex digits of 0.5636 us ticks over its 4 inch gate, then CR; 4224
        ' ticks are 140 ft/s. The reading is kept until the shot's tee-off, however slowly the engine
        ' stand-in starts.
        Dim sensor As ClubSensor.ClubSensor = f.GetType().GetProperty("Club_Sensor", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        sensor.Set_Tmr_Reset_DataReady_Delay = 60000
        Send(sensor, "sp_Lazer", "COM4", 19200, Text.Encoding.ASCII.GetBytes("           1080" & vbCr))
        Assert.True(sensor.DataReady_Lazer)
        Shoot(f, "220 12 2 3000 -600")
        Assert.Equal("140", Saved("Club_Speed")(0))
        Assert.Equal(140 * 3600 / 5280, CType(Find(f, "grdShot"), C1FlexGrid).GetData(2, "ClubSpeed"), 6)
        Assert.Equal("95.5", Find(f, "lClubSpeed").Text)
        Assert.Equal(Find(f, "lBallSpeed").ForeColor, Find(f, "lClubSpeed").ForeColor)
        ' A reading serves one shot.
        Assert.False(sensor.DataReady_Lazer)
    End Sub

    <Fact>
    Public Sub TheGolfTekAndTheSensorMatAreReadFromTheStartOfTheirFrames()
        If RunElsewhere() Then Return
        Dim sensor As New ClubSensor.ClubSensor()
        Dim seen As New List(Of String)
        AddHandler sensor.ClubData, Sub(ready As Boolean, msg As String, kind As ClubSensor.ClubSensor.Sensor) seen.Add(kind & " " & ready)
        ' GolfTek: 'g', format, -, club 103 mph (the byte of 'g'), carry, faces, path, tempo, impact
        ' point, club 151 ft/s, ball 220 ft/s, hand, checksum, CR.
        sensor.Set_Sensor = ClubSensor.ClubSensor.Sensor.GolfTek
        Send(sensor, "sp_GolfTek", "COM5", 9600, New Byte() {103, 1, 0, 103, 200, 0, 133, 0, 0, 44, 1, 50, 151, 220, 0, 0, 76, 13})
        Assert.Equal({"1 True", "151", "220"}, {seen.Last(), CStr(sensor.ClubSpeedGolfTekFPS), CStr(sensor.BallSpeedGolfTekFPS)})
        ' The mat: 'g', format, -, -, ball ft/s in four digits, direction, angle in two, checksum, CR.
        ' Two frames waiting, the second with a checksum that is the byte of 'g': the last is read.
        sensor.Set_Sensor = ClubSensor.ClubSensor.Sensor.BrateTec_Sensor_Mat
        Dim frames As String = "g" & ChrW(1) & ChrW(0) & ChrW(0) & "1425+31" & ChrW(57) & vbCr & "g" & ChrW(1) & ChrW(0) & ChrW(0) & "1500-05g" & vbCr
        Send(sensor, "sp", "COM6", 9600, Text.Encoding.ASCII.GetBytes(frames))
        Assert.Equal({"2 True", "150", "Pull", "5"}, {seen.Last(), CStr(sensor.BallSpeedMatSensorFPS), sensor.Ball_Direction_MatSensor, CStr(sensor.Ball_Angle_MatSensor)})
    End Sub
End Class
