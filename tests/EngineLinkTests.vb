Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Xunit

''' <summary>
''' vData's link to the camera engine, another process: the shared mapping "VectorProIF" and the
''' registered message "vpMsg" that the engine broadcasts. A child process plays the engine.
''' </summary>
Public Class EngineLinkTests
    Private Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal name As String) As Integer
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer

    <Fact>
    Public Sub TheEngineTakesTheCommandAndItsStatusReachesvData()
        Dim vd As New VectorData.vData()
        Dim status As Double = 0
        AddHandler vd.StatusUpdate, Sub(msg As Double, twoClick As Boolean) status = msg
        vd.StartFileMapping(5414900)
        Dim r As New Random()
        Dim level As Integer = r.Next(1, 18), gain As Integer = r.Next(1, 34)
        vd.SetMicroPhoneSensitivity(level, gain, False)

        Dim start As New ProcessStartInfo("mono", "VectorPro.Tests.exe " & GetType(EngineLinkTests).FullName & " Engine")
        start.UseShellExecute = False
        start.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        start.RedirectStandardError = True
        Dim engine As Process = Process.Start(start)
        Dim errors As String = engine.StandardError.ReadToEnd()
        engine.WaitForExit()
        Assert.True(engine.ExitCode = 0, errors)

        Pump(Function() status <> 0, 10)
        Assert.Equal(305, status) ' VP_OPS_VPRO_CONNECTED
        Assert.Equal(level & "/" & gain, vd.Trigger_Level & "/" & vd.Trigger_Gain)
        ' A command written after the engine has changed its fields since vData last read them
        ' leaves them as the engine wrote them.
        Marshal.WriteInt32(EngineMemory(), 160, 0) ' connected: no
        vd.SetMicroPhoneSensitivity(level, gain, False)
        Assert.Equal(0, Marshal.ReadInt32(EngineMemory(), 160))
        ' Each engine restart maps the memory again: what is in it stays.
        vd.StartFileMapping(5414900)
        Assert.Equal(level & "/" & gain, vd.Trigger_Level & "/" & vd.Trigger_Gain)
    End Sub

    ''' <summary>
    ''' Behind the licence check, as Engine_Start goes on after it: vData maps the memory and the engine
    ''' stand-in runs from its folder. Each shot comes as 301 then 303 with its own ball figures and flight;
    ''' one under [Setup] MinBallSpeed comes back as terminated.
    ''' </summary>
    <Fact>
    Public Sub TheEnginesShotsReachvDataWithTheirFlight()
        If RunElsewhere() Then Return
        Dim ini As New VectorData.cFileIni()
        ini.WriteIniKeyValue("\Bratetec\VectorPro\VectorPro.ini", "Setup", "MinBallSpeed", "100")
        Dim vd As New VectorData.vData()
        Dim seen As New List(Of String)
        AddHandler vd.StatusUpdate, Sub(msg As Double, twoClick As Boolean) seen.Add(msg & " " & twoClick & If(msg = 303, " " & vd.BallSpeedFPS & " " & vd.BallVerticalAngle & " " & vd.BallSideAngle & " " & vd.BallBackSpin & " " & vd.BallSideSpin & " " & vd.FlightCarryDRyds & " " & vd.FlightCarryOLydsTxt, ""))
        vd.StartFileMapping(5414900)

        Dim engine As Process = RunEngine()
        Dim shots()() As Double = {New Double() {220, 12, 2, 3000, -600}, New Double() {150, 18, -3, 6500, 400}, New Double() {90, 14, 0, 5000, 0}}
        For Each s As Double() In shots
            engine.StandardInput.WriteLine(String.Join(" ", s))
        Next
        engine.StandardInput.Close()
        Pump(Function() seen.Count >= 7, 30)
        ' The engine's exit command, as Engine_ShutDown writes it.
        Marshal.WriteInt32(EngineMemory(), 0, &H1001)
        If Not engine.WaitForExit(5000) Then engine.Kill()
        ' Installed, the engine would meet the licence check at the program's next start.
        IO.File.Delete(EngineFolder & "vpProcess.exe")

        Dim expected As New List(Of String) From {"305 False"}
        For Each s As Double() In shots
            expected.Add("301 False")
            If s(0) < 100 Then
                expected.Add("302 False")
            Else
                Dim carry, carryOL, total, totalOL, roll, apex, time As Double
                vd.FlyBall(s(0), s(1), s(3), s(4), s(2), False)
                vd.GetFlight(carry, carryOL, total, totalOL, roll, apex, time)
                expected.Add(String.Format("303 False {0:0.0} {1:0.0} {2:0.0} {3} {4} {5:0.0} {6:0.0} yds  {7}", s(0), s(1), s(2), s(3), s(4), carry, carryOL, If(carryOL > 0, "R", "L")))
            End If
        Next
        Assert.Equal(expected, seen)
    End Sub

    ''' <summary>The engine, in the child process: sets the trigger it is given, then says it is connected.</summary>
    Public Sub Engine()
        Dim view As IntPtr = EngineMemory()
        Assert.Equal(&H101C, Marshal.ReadInt32(view, 0)) ' cmd: VP_CMD_SET_TRIGGER
        Marshal.WriteInt32(view, 460, Marshal.ReadInt32(view, 8)) ' Trigger_Level = Param1
        Marshal.WriteInt32(view, 464, Marshal.ReadInt32(view, 12)) ' Trigger_Gain = Param2
        Marshal.WriteInt32(view, 160, 1) ' connected
        Marshal.WriteInt32(view, 0, &H1000) ' cmd: VP_CMD_NONE, done
        PostMessage(New IntPtr(&HFFFF), RegisterWindowMessage("vpMsg"), IntPtr.Zero, New IntPtr(305))
    End Sub
End Class
