Imports System.Diagnostics
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Xunit

''' <summary>
''' The main window's views, zoom, engine modes, connection indicator, exit and window handling.
''' The engine's jobs begin behind the licence check, with the engine stand-in.
''' </summary>
Public Class WindowTests
    Private Shared Function Item(ByVal f As Form, ByVal name As String) As ToolStripItem
        Return CType(Find(f, "ts"), ToolStrip).Items(name)
    End Function

    ''' <summary>Runs what the control's event of that name runs, as a user's action does.</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>A click on the left or right half of a navigator the pointer has moved over.</summary>
    Private Shared Sub Go(ByVal nav As Control, ByVal right As Boolean)
        Raise(nav, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, If(right, 90, 10), 5, 0))
        Click(nav)
    End Sub

    ''' <summary>The panels of the views that show.</summary>
    Private Shared Function View(ByVal f As Form) As String
        Return String.Join(" ", New String() {"panInstruction", "panPractice", "panFitting", "grdAnal", "profileFitting", "panImpactFitting"}.Where(Function(n) Find(f, n).Visible))
    End Function

    ''' <summary>What Engine_Start does after the licence check, with the engine stand-in.</summary>
    Private Shared Function StartEngine(ByVal f As VectorPro.Form1) As Process
        Dim up As Boolean
        AddHandler f.vd.StatusUpdate, Sub(msg As Double, twoClick As Boolean) up = up Or msg = 305
        f.vd.StartFileMapping(5414900)
        Dim engine As Process = RunEngine()
        ' Engine_Start keeps the process it started: vData sends commands only to a running engine.
        GetType(VectorData.vData).GetField("p", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f.vd, engine)
        Assert.True(Pump(Function() up))
        Return engine
    End Function

    Private Shared Sub Shoot(ByVal f As Form, ByVal engine As Process)
        engine.StandardInput.WriteLine("220 12 2 3000 -600")
        Assert.True(Pump(Function() Find(f, "lShotCnt").Text = "1"))
    End Sub

    ''' <summary>Ends the engine by its exit command and uninstalls it (see Started).</summary>
    Private Shared Sub Finish(ByVal f As VectorPro.Form1, ByVal engine As Process)
        f.vd.Engine_ShutDown()
        If Not engine.WaitForExit(5000) Then engine.Kill()
        IO.Directory.Delete("/Bratetec/vpProcess", True)
    End Sub

    <Fact>
    Public Sub TheNavigatorsAndEnterShowTheViewsTheConfigurationAllows()
        If RunElsewhere() Then Return
        Dim ini As New VectorData.cFileIni()
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "ApplicationConfig", "practice", "disabled")
        Dim f As New VectorPro.Form1
        f.Show()
        Dim nav As Control = Find(f, "picNav"), small As Control = Find(f, "picNavSm")
        Assert.Equal("panInstruction", View(f))
        Go(nav, True)
        Assert.Equal("panFitting grdAnal", View(f))
        Go(small, False)
        Assert.Equal("panFitting panImpactFitting", View(f))
        Go(small, True)
        Go(small, True)
        Assert.Equal("panFitting profileFitting", View(f))
        Go(nav, True)
        Assert.Equal("panInstruction", View(f))
        ' Enter shows the current view again, as the configuration now allows it.
        f.InstructionView = False
        Raise(f, "KeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal("panFitting profileFitting", View(f))
    End Sub

    ''' <summary>With one view allowed there is nothing to navigate to.</summary>
    <Fact>
    Public Sub OneViewAllowedHidesTheNavigator()
        If RunElsewhere() Then Return
        Dim ini As New VectorData.cFileIni()
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "ApplicationConfig", "instruction", "disabled")
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "ApplicationConfig", "fitting", "disabled")
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "Main", "StartPanel", "1")
        Dim f As New VectorPro.Form1
        f.Show()
        Assert.False(Find(f, "picNav").Visible)
        Assert.Equal("panPractice", View(f))
    End Sub

    <Fact>
    Public Sub TheZoomAsksTheEngineForTheShotsImageWhoseTwoClickAnalysisUpdatesTheShot()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Dim engine As Process = StartEngine(f)
        Try
            Shoot(f, engine)
            Dim ball As Control = Find(f, "panPicBall")
            Click(Find(f, "picMag"))
            Assert.Equal(New Rectangle(f.Width - 712, f.Height - 585, 712, 585), ball.Bounds)
            Dim id As String = Query("SELECT ID FROM tShotData WHERE fk_tCustomer = -1")
            Dim asked As String = Marshal.PtrToStringAnsi(EngineMemory() + 16, 128).TrimEnd(" "c, ChrW(0))
            Assert.Equal(Folder & "\StudentFiles\TestShots\" & Format(Now, "yyMMdd_") & id & "pv.bmp", asked)
            Assert.True(IO.File.Exists(asked))
            ' The user's two clicks on the image: the same shot, another back spin.
            engine.StandardInput.WriteLine("220 12 2 2500 -600")
            Assert.True(Pump(Function() Find(f, "lBackSpin").Text = "2500"))
            Assert.Equal("1", Find(f, "lShotCnt").Text)
            Assert.Equal("2500", Query("SELECT Back_Spin FROM tShotData WHERE fk_tCustomer = -1"))
            Click(Find(f, "picMagSmall"))
            Assert.Equal(New Rectangle(857, 639, 160, 120), ball.Bounds)
            Assert.True(Find(f, "picBall").Visible)
        Finally
            Finish(f, engine)
        End Try
    End Sub

    ''' <summary>
    ''' The engine's window is shown in advanced mode, or in the mode vpProcess.ini chooses. The
    ''' mode's own command goes just before the show command; under Mono the SendMessage with which
    ''' Windows waits for the engine to take each command is plain (the engine's handle is 0), so
    ''' the show overwrites it.
    ''' </summary>
    <Fact>
    Public Sub AdvancedModeShowsTheEnginesWindow()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Dim engine As Process = StartEngine(f)
        Try
            Dim advanced As ToolStripItem = CType(Item(f, "butOptions"), ToolStripDropDownItem).DropDownItems("ShowAdvanceModeToolStripMenuItem")
            Assert.Equal(0, Marshal.ReadInt32(EngineMemory(), 156))
            advanced.PerformClick()
            Assert.True(Pump(Function() Marshal.ReadInt32(EngineMemory(), 156) = 1, 5))
            f.vd.Engine_Hide()
            Assert.True(Pump(Function() Marshal.ReadInt32(EngineMemory(), 156) = 0, 5))
            Call New VectorData.cFileIni().WriteIniKeyValue("/Bratetec/vpProcess/vpProcess.ini", "Setup", "ProductionControls", "1")
            advanced.PerformClick()
            Assert.True(Pump(Function() Marshal.ReadInt32(EngineMemory(), 156) = 1, 5))
        Finally
            Finish(f, engine)
        End Try
    End Sub

    <Fact>
    Public Sub TheIndicatorShowsTheConnectionAndTheDefaultTriggerIsOfferedOnce()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Dim connected As ToolStripItem = Item(f, "lvpConnected")
        Assert.Equal("VectorPro Not Connected!", connected.ToolTipText)
        Dim engine As Process = StartEngine(f)
        Try
            ' The user answers Yes to each prompt shown.
            Dim offered As Integer = 0, user As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
            AddHandler user.Tick, Sub()
                                      For Each d As Form In Application.OpenForms.OfType(Of VectorPro.frmDefaultMsg).Where(Function(m) m.Visible And m.Tag Is Nothing).ToArray()
                                          d.Tag = 1
                                          offered += 1
                                          Click(Find(d, "butYes"))
                                      Next
                                  End Sub
            ' A trigger of the user's own, kept by the engine.
            f.vd.SetMicroPhoneSensitivity(5, 20, False)
            Assert.True(Pump(Function() offered = 1 AndAlso f.vd.Trigger_DefaultFlag = 1))
            Assert.Equal("VectorPro Connected!", connected.ToolTipText)
            Assert.Equal("0/0", f.vd.Trigger_Level & "/" & f.vd.Trigger_Gain)
            f.vd.SetMicroPhoneSensitivity(5, 20, False)
            Pump(Function() False, 5)
            Assert.Equal(1, offered)
        Finally
            Finish(f, engine)
        End Try
    End Sub

    <Fact>
    Public Sub ExitKeepsTheSettingsAndTheAnnotationDropsTheAnonymousShotsAndStopsTheEngine()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Dim engine As Process = StartEngine(f)
        Try
            Shoot(f, engine)
            Dim id As String = Query("SELECT ID FROM tShotData WHERE fk_tCustomer = -1")
            Click(Find(f, "picDrawLine"))
            Go(Find(f, "picNav"), True)
            Item(f, "butExit").PerformClick()
            Assert.True(engine.WaitForExit(5000))
            Assert.False(f.Visible)
            Assert.Equal(0, CInt(Query("SELECT Count(*) FROM tShotData WHERE fk_tCustomer = -1")))
            Assert.True(IO.File.Exists(Folder & "/StudentFiles/TestShots/" & Format(Now, "yyMMdd_") & id & "V.ann"))
            Dim ini As New VectorData.cFileIni()
            Assert.Equal("2", ini.GetIniKeyValue(Folder & "/VectorPro.ini", "Main", "StartPanel"))
            Assert.Equal("Right-handed", ini.GetIniKeyValue("/Bratetec/vpProcess/vpProcess.ini", "Setup", "Handed"))
        Finally
            Finish(f, engine)
        End Try
    End Sub

    ''' <summary>In a normal run the licence check keeps the engine from starting: exit still ends the program.</summary>
    <Fact>
    Public Sub WithNoEngineExitEndsTheProgram()
        If RunElsewhere() Then Return
        Dim program As Thread = Nothing
        Dim window As Form = StartProgram("VectorPro.exe", New String() {}, program, "Form1")
        Assert.True(Pump(Function() Item(window, "lvpConnected").ToolTipText <> ""))
        window.Invoke(New MethodInvoker(AddressOf Item(window, "butExit").PerformClick))
        Assert.True(program.Join(20000))
        Assert.Equal("1", New VectorData.cFileIni().GetIniKeyValue(Folder & "/VectorPro.ini", "Main", "StartPanel"))
    End Sub

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal d As IntPtr) As IntPtr
    Private Declare Function XSelectInput Lib "libX11.so.6" (ByVal d As IntPtr, ByVal w As IntPtr, ByVal mask As IntPtr) As Integer
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal d As IntPtr, ByVal name As String, ByVal exists As Boolean) As IntPtr
    Private Declare Function XPending Lib "libX11.so.6" (ByVal d As IntPtr) As Integer
    Private Declare Function XNextEvent Lib "libX11.so.6" (ByVal d As IntPtr, ByVal e As IntPtr) As Integer

    ''' <summary>
    ''' The borderless window is minimized by its button and dragged by its tool strip. Both are
    ''' asks: the drag asks user32 (ReleaseCapture, SendMessage with HTCAPTION), whose stand-in is
    ''' plain; minimizing asks the window manager (the ICCCM WM_CHANGE_STATE message to the root
    ''' window), which is read here, as Xvfb has no window manager to act on it.
    ''' </summary>
    <Fact>
    Public Sub MinimizeAndDragAskTheWindowSystem()
        If RunElsewhere() Then Return
        Dim f As New VectorPro.Form1
        f.Show()
        Raise(Find(f, "ts"), "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 600, 10, 0))
        Dim x As IntPtr = XOpenDisplay(IntPtr.Zero)
        XSelectInput(x, XDefaultRootWindow(x), New IntPtr(&H80000)) ' SubstructureNotifyMask
        Click(Find(f, "butMin"))
        Dim e As IntPtr = Marshal.AllocHGlobal(192), asked As Boolean
        Do While Pump(Function() XPending(x) > 0, 5) And Not asked
            XNextEvent(x, e)
            ' A ClientMessage (33) of type WM_CHANGE_STATE asking for IconicState (3).
            asked = Marshal.ReadInt32(e) = 33 AndAlso Marshal.ReadIntPtr(e, 40) = XInternAtom(x, "WM_CHANGE_STATE", False) AndAlso Marshal.ReadInt64(e, 56) = 3
        Loop
        Assert.True(asked)
    End Sub
End Class
