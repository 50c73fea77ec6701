Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports Xunit

''' <summary>
''' The main window's settings: the practice range on its own screen, preferences, application
''' configuration, the setup wizard, help and about, the message window and the Japanese display.
''' Form1 is made and shown on the test's thread, as the start makes it, and its timers run while
''' the test lets messages through.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' One cFileIni serves every test; each call gives the file path explicitly, so no state ties
    ''' it to a file.
    ''' </summary>
    Private Shared ReadOnly Ini As New VectorData.cFileIni()

    Private Shared Function Shown() As VectorPro.Form1
        Dim f As New VectorPro.Form1
        f.Show()
        Return f
    End Function

    ''' <summary>The item of the main window's menus (Options, Help) named name.</summary>
    Private Shared Function Menu(ByVal f As Form, ByVal name As String) As ToolStripItem
        ' Searches each drop-down of the ts strip for the one holding name, so a test need not
        ' know which menu holds the item. First throws if no menu has it.
        Return CType(Find(f, "ts"), ToolStrip).Items.OfType(Of ToolStripDropDownItem)().First(Function(m) m.DropDownItems.ContainsKey(name)).DropDownItems(name)
    End Function

    Private Shared Function Open(ByVal name As String) As Form
        ' Returns Nothing until a visible form with that name exists, which is what the Pump
        ' conditions below wait for.
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible)
    End Function

    Private Shared Sub Choose(ByVal f As Form, ByVal ParamArray names() As String)
        For Each name As String In names
            ' Setting Checked raises the button's CheckedChanged handlers as a user's choice
            ' would; the names are applied in the order given.
            CType(Find(f, name), RadioButton).Checked = True
        Next
    End Sub

    ''' <summary>Does action and returns the text of the message box it shows, which is closed.</summary>
    Private Shared Function Answered(ByVal action As Action) As String
        Dim text As String = Nothing
        ' "" is not Nothing, so WaitForForm waits for a shown form whose Name is empty, as the
        ' message box here is expected to be.
        WhenShown("", Sub(box)
                          ' The box's text is taken from its private field msgbox_text by
                          ' reflection before the box is closed.
                          text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                          box.Close()
                      End Sub)
        ' The waiter is started before action, so a modal box that holds action is closed through
        ' the waiter's BeginInvoke; action then returns with text already set.
        action()
        Return text
    End Function

    ''' <summary>The keys' values in the section of VectorPro.ini, one space between them.</summary>
    Private Shared Function Read(ByVal section As String, ByVal ParamArray keys() As String) As String
        ' Each key is read from the file at the time of the call, so values the program has just
        ' written are seen.
        Return String.Join(" ", keys.Select(Function(k) Ini.GetIniKeyValue(Folder & "/VectorPro.ini", section, k)))
    End Function

    <Fact>
    Public Sub ThePracticeRangeGoesOnAScreenWithItsBackgroundAndHeightBar()
        If RunElsewhere() Then Return
        Dim main As VectorPro.Form1 = Shown()
        Dim nav As Control = Find(main, "picNav")
        nav.Tag = "Right"
        Click(nav)
        Dim scr As Control = Find(main, "butScr")
        Click(scr)
        ' The first click on butScr picks monitor 1; the loop further down clicks on until the
        ' button reads OFF.
        Assert.Equal("1", scr.Text)
        Assert.True(Pump(Function() Open("frmPractice") IsNot Nothing))
        Dim practice As Form = Open("frmPractice")
        Dim range As cPractice.cPractice = Find(practice, "cp")
        ' The practice window must exactly cover the bounds of screen 0.
        Assert.Equal(Screen.AllScreens(0).Bounds, practice.Bounds)
        Assert.Equal("VectorPro Practice Range", range.PracticeRangeTitle)
        Assert.Equal("1", Read("PracticeMonitor", "MonitorNbr"))

        Dim image As String = Folder & "/images/range.bmp"
        File.Copy(Folder & "/images/practicedef.bmp", image)
        WhenShown("", Sub(dialog)
                          ' The file dialog's file-name box is taken to be its plain ComboBox, not
                          ' a subclass, whose text is empty. Typing the path there and pressing
                          ' Open chooses the copied image.
                          dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = image
                          dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                      End Sub)
        ' butImage holds while its dialog is open; the WhenShown set up just before fills in the
        ' dialog and closes it.
        Click(Find(main, "butImage"))
        Assert.Equal(image, Read("PracticeBackground", "Image"))
        Assert.Equal(image, range.PraticeImagePathFileNameBase)

        Dim bar As Control = Find(main, "butTBarVisible")
        Dim mainRange As cPractice.cPractice = Find(main, "cp")
        Click(bar)
        ' Each click toggles the button text and the main range's TrackBarVisible together.
        Assert.Equal("Hide Bar/True", bar.Text & "/" & mainRange.TrackBarVisible)
        Click(bar)
        Assert.Equal("Show Bar/False", bar.Text & "/" & mainRange.TrackBarVisible)

        ' The number of clicks needed to reach OFF depends on how many screens there are, so the
        ' loop clicks until the text says so.
        Do Until scr.Text = "OFF"
            Click(scr)
        Loop
        ' Messages keep running until the ini records OFF, since the program may write it after
        ' the click returns.
        Assert.True(Pump(Function() Read("PracticeMonitor", "MonitorNbr") = "OFF"))
        Assert.False(practice.Visible)
    End Sub

    ''' <summary>
    ''' With [Startup] ShowMainMsg the message window lists the engine's messages for a shot
    ''' (behind the licence check: the test maps the memory and runs the engine stand-in, as
    ''' Engine_Start does after it). Then the preferences: weather, units and hand.
    ''' </summary>
    <Fact>
    Public Sub PreferencesSendTheWeatherAndShowTheShotsInNewUnitsAfterTheMessageWindowListedThem()
        If RunElsewhere() Then Return
        ' ShowMainMsg is written before Form1 is made, so its start-up reads it and shows frmDMsg.
        Ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "Startup", "ShowMainMsg", "1")
        Dim main As VectorPro.Form1 = MainWindow()
        Dim messages As Form = Open("frmDMsg")
        ' The program maps its side of the shared memory before the engine process starts.
        main.vd.StartFileMapping(5414900)
        Dim engine As Process = RunEngine()
        Dim grid As C1FlexGrid = Find(main, "grdShot")
        Dim flightTime As Object = Nothing
        Try
            ' The engine reads one shot per line. The same five numbers are passed to FlyBall
            ' below in the order 220, 12, 3000, -600, 2.
            engine.StandardInput.WriteLine("220 12 2 3000 -600")
            Dim list As ListBox = Find(messages, "lmsg")
            ' Both messages and a new grid row must arrive. Flight time is then read from that row
            ' while it is still in the old units.
            Assert.True(Pump(Function() list.Items.Count = 2 AndAlso grid.Rows.Count > 1))
            flightTime = grid.GetData(grid.Rows.Count - 1, "FlightTime")
            Assert.Equal(New Object() {"Tee Off", "Analysis Complete"}, list.Items.Cast(Of Object)())
            Click(Find(messages, "butClear"))
            Assert.Equal(0, list.Items.Count)

            Menu(main, "PreferencesToolStripMenuItem").PerformClick()
            Dim options As Form = Open("frmOption")
            Choose(options, "radMetric")
            Find(options, "txtAlt").Text = "1000"
            Choose(options, "radMeters", "radKMH", "radLeft")
            Click(Find(options, "butOk"))
        Finally
            ' Finally kills the engine even when an assertion fails, so the process does not
            ' outlive the test.
            engine.Kill()
        End Try
        Assert.Equal("Metric 1000 21.1 1013.00", Read("Weather", "Units", "Altitude", "Temperature", "Barometer"))
        Assert.Equal("Meters KPH LE", Read("Setup", "DistanceDisplay", "SpeedDisplay", "PerformanceIndex"))
        ' The hand is written into the engine's own vpProcess.ini in the engine folder.
        Assert.Equal("Left-handed", Ini.GetIniKeyValue(EngineFolder & "vpProcess.ini", "Setup", "Handed"))

        ' The engine flies the ball in the weather given in English units.
        Dim carry, carryOL, total, totalOL, roll, apex, time, expected As Double
        Dim reference As New VectorData.vData()
        ' The metric preferences are converted to English units: 1000 / 0.3048 ≈ 3280.8 ft, 1.8 ×
        ' 21.1 + 32 = 69.98 °F, and 1013 × 29.92 / 1013 = 29.92.
        reference.SetWeather(1000 / 0.3048, 1.8 * 21.1 + 32, 20, 1013 * 29.92 / 1013, 0, 0)
        reference.FlyBall(220, 12, 3000, -600, 2, False)
        reference.GetFlight(expected, carryOL, total, totalOL, roll, apex, time)
        main.vd.FlyBall(220, 12, 3000, -600, 2, False)
        main.vd.GetFlight(carry, carryOL, total, totalOL, roll, apex, time)
        ' Exact equality holds only if the program's vData was given exactly these converted
        ' weather values.
        Assert.Equal(expected, carry)

        Dim row As Integer = grid.Rows.Count - 1
        Assert.Equal("KPH", Find(main, "lSpeed").Text)
        ' 241.4 is 220 × 1.09728, the factor from feet per second to km/h; the launch angle of 12
        ' is the same in any unit.
        Assert.Equal("241.4 12", Format(grid.GetData(row, "BallSpeed"), "0.0") & " " & grid.GetData(row, "LaunchAngle"))
        ' The rows are made again from the shots kept, flight time too.
        Assert.True(flightTime > 0)
        Assert.Equal(flightTime, grid.GetData(row, "FlightTime"))
    End Sub

    <Fact>
    Public Sub ApplicationConfigurationSavesTheViewsAndCancelLeavesThem()
        If RunElsewhere() Then Return
        Dim main As VectorPro.Form1 = Shown()
        ' The same menu item is clicked three times below, and each click shows a new
        ' frmAppConfig.
        Dim config As ToolStripItem = Menu(main, "ApplicationConfigurationToolStripMenuItem")
        config.PerformClick()
        Dim f As Form = Open("frmAppConfig")
        Choose(f, "radInst2", "radFit2", "radReport2")
        Click(Find(f, "butSave"))
        ' Save closes the dialog and disposes it.
        Assert.True(f.IsDisposed)
        ' The "2" buttons disable instruction, fitting and the reports menu, while practice stays
        ' enabled. The values come back in the order the keys are named.
        Assert.Equal("disabled enabled disabled disabled", Read("ApplicationConfig", "instruction", "practice", "fitting", "reportsmenu"))
        Dim reports As ToolStripItem = CType(Find(main, "ts"), ToolStrip).Items("butReports")
        ' With only practice enabled, the practice panel shows, picNav hides and the Reports
        ' button is disabled.
        Assert.Equal("True False False", Find(main, "panPractice").Visible & " " & Find(main, "picNav").Visible & " " & reports.Enabled)

        config.PerformClick()
        f = Open("frmAppConfig")
        Choose(f, "radReport1")
        ' Cancel leaves both the ini and the button as saved, even though radReport1 was chosen.
        Click(Find(f, "butCancel"))
        Assert.Equal("disabled", Read("ApplicationConfig", "reportsmenu"))
        Assert.False(reports.Enabled)

        ' One activity at least stays enabled.
        config.PerformClick()
        f = Open("frmAppConfig")
        Choose(f, "radPract2")
        ' Disabling practice as well would leave no activity enabled, so Save shows this message
        ' and keeps the dialog open.
        Assert.Equal("Please leave atleast one Activity (Instruction, Practice, or Fitting) enabled", Answered(Sub() Click(Find(f, "butSave"))))
        Assert.True(f.Visible)
    End Sub

    ''' <summary>The wizard runs from the program's folder with the engine's window handle, and the click waits for it.</summary>
    <Fact>
    Public Sub TheSetupWizardIsStartedWithTheEngineHandleAndWaitedFor()
        If RunElsewhere() Then Return
        Dim main As VectorPro.Form1 = Shown()
        Dim wizard As Process = Nothing, command As String = Nothing
        ' The watcher scans /proc for a process whose command line contains vpWizard.exe, turning
        ' the NUL separators into spaces. An IOException from a process that ends mid-scan is
        ' ignored.
        Dim watcher As New Thread(Sub()
                                      Do While wizard Is Nothing
                                          Thread.Sleep(100)
                                          For Each p As Process In Process.GetProcesses()
                                              Dim line As String = ""
                                              Try
                                                  line = File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(vbNullChar, " ").Trim()
                                              Catch ex As IOException
                                              End Try
                                              If line.Contains("vpWizard.exe") Then command = line : wizard = p
                                          Next
                                      Loop
                                      ' The wizard is killed after 2 s. Because the menu click
                                      ' waits for the wizard, PerformClick returns only after this
                                      ' kill.
                                      Thread.Sleep(2000)
                                      wizard.Kill()
                                  End Sub)
        watcher.IsBackground = True
        watcher.Start()
        Menu(main, "menuSetupWizard").PerformClick()
        ' The command must end with the wizard's full path followed by the engine window handle
        ' from vd.
        Assert.EndsWith(Folder & "/vpWizard.exe " & main.vd.vpHwnd, command)
        ' HasExited shows that the click did not return before the wizard ended.
        Assert.True(wizard.HasExited)
    End Sub

    <Fact>
    Public Sub HelpOpensTheGuideAndAboutShowsTheVersionsAndSerial()
        If RunElsewhere() Then Return
        Dim main As VectorPro.Form1 = Shown()
        Dim help As ToolStripItem = Menu(main, "VectorProHelpToolStripMenuItem")
        ' With no guide file in the folder, Help shows a message box instead of opening anything.
        Assert.Equal("Help File Missing.", Answered(AddressOf help.PerformClick))

        ' Mono's help viewer is the program MONO_HELP_VIEWER names: here one that notes the file it is given.
        Dim guide As String = Folder & "/VectorPro User Guide - English.pdf"
        File.WriteAllText(guide, "%PDF-1.4")
        ' The shell script writes its first argument to the file viewed, which records what the
        ' help viewer was asked to open.
        File.WriteAllText(Folder & "/viewer", "#!/bin/sh" & vbLf & "echo ""$1"" > " & Folder & "/viewed" & vbLf)
        Process.Start("chmod", "+x " & Folder & "/viewer").WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Folder & "/viewer")
        help.PerformClick()
        ' The viewer runs as a separate process, so the test waits for its output file to appear.
        Assert.True(Pump(Function() File.Exists(Folder & "/viewed")))
        Assert.Equal(guide, File.ReadAllText(Folder & "/viewed").Trim())

        ' The camera's serial is in CommonProgramFiles\vpif.ini; CommonProgramFiles is "" under Mono.
        File.WriteAllText("/vpif.ini", "[Cam0Status]" & vbLf & "SerialNumber=VP-0042" & vbLf)
        Dim labels As New Dictionary(Of String, String)
        Try
            ' About is shown modally, so the labels are read on its own thread and it is closed
            ' through OK, which lets PerformClick return.
            WhenShown("frmHelpAbout", Sub(about)
                                          For Each name As String In New String() {"lSerial", "lVersion", "LCProfile", "LVectorData", "LCImpact", "lFirmwareVersion"}
                                              labels(name) = Find(about, name).Text
                                          Next
                                          Click(Find(about, "butOk"))
                                      End Sub)
            Menu(main, "AboutVectorProToolStripMenuItem").PerformClick()
        Finally
            File.Delete("/vpif.ini")
        End Try
        Assert.Equal("Serial: VP-0042", labels("lSerial"))
        Assert.StartsWith("VectorPro Ver. ", labels("lVersion"))
        ' Each triple gives a label, the name it prints and the file whose FileVersion must follow
        ' "Ver. ".
        For Each part As String() In {New String() {"LCProfile", "Profile", "cProfile.dll"}, New String() {"LVectorData", "VectorData", "VectorData.dll"}, New String() {"LCImpact", "Impact", "cImpact.dll"}}
            Assert.Equal(part(1) & " Ver. " & FileVersionInfo.GetVersionInfo(Folder & "/" & part(2)).FileVersion, labels(part(0)))
        Next
        ' The firmware label must match the FirmWareVersion held by vd.
        Assert.Equal(main.vd.FirmWareVersion, labels("lFirmwareVersion"))
    End Sub

    ''' <summary>
    ''' Japanese when certificates.ini enables it and vpProcess.ini chooses it; otherwise English.
    ''' The engine's captions (SetJ) are set by Engine_Start after the licence check.
    ''' </summary>
    <Fact>
    Public Sub JapaneseIsShownWhenEnabledAndChosen()
        If RunElsewhere() Then Return
        ' VB names ignore case, so engineFolder is the EngineFolder constant.
        Directory.CreateDirectory(engineFolder)
        ' Both ini files are written before Form1 is made, because its start-up reads them.
        File.WriteAllText(engineFolder & "vpProcess.ini", "[Setup]" & vbLf & "Language=Japanese" & vbLf)
        File.WriteAllText(engineFolder & "certificates.ini", "[Languages]" & vbLf & "Japanese=Enabled" & vbLf)
        ' The expected strings come from the program's own JapaneseRes resources, so the test does
        ' not copy the text.
        Dim japanese As New Resources.ResourceManager("VectorPro.JapaneseRes", GetType(VectorPro.Form1).Assembly)
        Dim main As VectorPro.Form1 = Shown()
        ' The start sets this thread's UI culture, which the second Form1 below has to set back to
        ' en-US.
        Assert.Equal("ja-JP Japanese", Thread.CurrentThread.CurrentUICulture.Name & " " & main.CurrLanguage)
        Assert.Equal(japanese.GetString("PracticeRange"), CType(Find(main, "cp"), cPractice.cPractice).PracticeRangeTitle)
        Assert.True(CType(Find(main, "vImpact1"), cImpact.Impact).Show_Japanese)
        Assert.Equal(Color.Goldenrod, Find(main, "lClubSpeed").ForeColor)
        ' With no units in VectorPro.ini, speeds are in miles an hour, named in Japanese.
        Assert.Equal(japanese.GetString("MPH"), Find(main, "lSpeed").Text)
        Menu(main, "PreferencesToolStripMenuItem").PerformClick()
        Dim options As Form = Open("frmOption")
        Assert.Equal("Japanese", Find(options, "cmbLang").Text)
        Assert.Equal(japanese.GetString("AltitudeEnglish"), Find(options, "Label4").Text)
        options.Close()
        ' Both windows are closed so that the next Form1 starts again and reads the changed
        ' certificates.ini.
        main.Close()

        ' Only certificates.ini changes and vpProcess.ini still chooses Japanese, yet the display
        ' must fall back to English.
        File.WriteAllText(engineFolder & "certificates.ini", "[Languages]" & vbLf & "Japanese=Disabled" & vbLf)
        main = Shown()
        Assert.Equal("en-US English", Thread.CurrentThread.CurrentUICulture.Name & " " & main.CurrLanguage)
    End Sub
End Class
