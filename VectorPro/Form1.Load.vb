' Sets up the main window at startup and keeps a few settings in step afterwards. Form1_Load reads
' the INI file into flags, units, hand, ports and practice settings, and pushes them into the
' engine object vd, the club sensor, the practice object cp and the UI controls. It also starts
' background work for the intro and the folder cleanup. StartvpProcess passes weather to the
' engine through SetWeatherMemory, but only after the engine leaves focus mode. The registry
' helpers save the error-reporting values before RegUpdateErrorLogging can switch them off or put
' them back. The remaining handlers save video settings to the INI and choose the direction arrow
' image by hand and sign.
Imports System.Threading
Imports System.IO
Imports VectorData
Imports System.Runtime.InteropServices
Imports System.Math
Imports ClubSensor
Imports C1.Win.C1FlexGrid
Imports cPractice
Imports cVideo
Imports cProfile

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private WithEvents vpWizard As New System.ComponentModel.BackgroundWorker
    Private WithEvents vpCaptureBackgroundWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Started from Form1_Load, so folder creation and TestShots cleanup run alongside the rest of
    ''' the load.
    ''' </summary>
    Private WithEvents SetDirCleanupBackgroundWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Form1_Load arms this timer to fire 6800 ms after it is enabled.
    ''' </summary>
    Private WithEvents TmrStartUp As New System.Windows.Forms.Timer

    ''' <summary>
    ''' A full collection followed by waiting for finalizers frees what can be freed first. Passing
    ''' -1 for both sizes then asks Windows to trim the process working set. The trim is done only
    ''' on NT-family platforms.
    ''' </summary>
    Public Shared Sub FlushMemory()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
        End If
    End Sub
    ''' <summary>
    ''' Each value is stored as read from the INI, with an empty string when the key is missing, so
    ''' the Wether fields keep the user's own units. Units is compared case-insensitively. Any other
    ''' value, or no value, records "English" but never calls SetWeather, so the engine's weather
    ''' stays as it was.
    ''' </summary>
    Friend Sub SetWeatherMemory()
        Wether.AltitudeFeet = INI.GetIniKeyValue(VectorProINI, "Weather", "Altitude", "")
        Wether.TemperatureF = INI.GetIniKeyValue(VectorProINI, "Weather", "Temperature", "")
        Wether.BarometerINHg = INI.GetIniKeyValue(VectorProINI, "Weather", "Barometer", "")
        Wether.HumidityPercent = INI.GetIniKeyValue(VectorProINI, "Weather", "Humidity", "")
        Wether.WindSpeedMPH = INI.GetIniKeyValue(VectorProINI, "Weather", "WindSpeed", "")
        Wether.WindDirectionDeg = INI.GetIniKeyValue(VectorProINI, "Weather", "WindDir", "")
        Select Case LCase(INI.GetIniKeyValue(VectorProINI, "Weather", "Units", ""))
            Case "english"
                Wether.Units = "English"
                vd.SetWeather(Wether.AltitudeFeet, Wether.TemperatureF, Wether.HumidityPercent, Wether.BarometerINHg, Wether.WindSpeedMPH, Wether.WindDirectionDeg)
            Case "metric"
                Wether.Units = "Metric"
                ' Metric input is converted only for the call to the engine. For example, 300 m /
                ' 0.3048 ≈ 984 ft, 20 °C * 1.8 + 32 = 68 °F, 1013 hPa * 29.92 / 1013 = 29.92 inHg
                ' and 10 m/s / 0.44704 ≈ 22.4 mph.
                vd.SetWeather(Wether.AltitudeFeet / 0.3048, 1.8 * Val(Wether.TemperatureF) + 32, Wether.HumidityPercent, Wether.BarometerINHg * 29.92 / 1013, Wether.WindSpeedMPH / 0.44704, Wether.WindDirectionDeg)
            Case Else
                Wether.Units = "English"
        End Select
    End Sub
    Private Sub IntroBackgroundWorker1_dowork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
    Handles IntroBackgroundWorker1.DoWork
        System.Diagnostics.Process.Start("vectorprointro.exe")
    End Sub
    ''' <summary>
    ''' vd must get its identity and language properties before Engine_Start, which receives the
    ''' path of vpProcess.exe and the window handle of panEngine.
    ''' </summary>
    Private Sub StartvpProcess()
        vd.Company_Name = "BrateTec"
        vd.Company_License_Key = "YOUR-COMPANY-LICENSE-KEY"
        vd.Company_Application_Name = "VectorPro"
        vd.Language = CurrLanguage
        vd.Engine_Start(vpProcessPath & "\vpProcess.exe", panEngine.Handle)
        ' Blocks the calling thread and polls once a second. It returns only after vp_Status
        ' differs from VP_OPS_FOCUS_MODE, so weather reaches the engine only after that.
        Do Until vd.vp_Status <> vData.vpStatus.VP_OPS_FOCUS_MODE
            System.Threading.Thread.Sleep(1000)
        Loop
        SetWeatherMemory()
    End Sub

    Private Sub vpCaptureBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles vpCaptureBackgroundWorker.DoWork
    End Sub
    ''' <summary>
    ''' Runs off the UI thread. The video folder and its TestShots are created when missing. Any
    ''' files already in TestShots are deleted on every start.
    ''' </summary>
    Private Sub SetDirCleanupBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles SetDirCleanupBackgroundWorker.DoWork
        ' Dir with the Directory attribute returns an empty string when the folder is missing. The
        ' parent must be checked first because MkDir creates only one level and TestShots lives
        ' inside VideoPath.
        If Len(Dir(CVideo.VideoPath, FileAttribute.Directory)) = 0 Then
            MkDir(CVideo.VideoPath)
        End If
        If Len(Dir(CVideo.VideoPath & "\TestShots", FileAttribute.Directory)) = 0 Then
            MkDir(CVideo.VideoPath & "\TestShots")
        End If
        If Len(Dir(Application.StartupPath & "\StudentFiles", FileAttribute.Directory)) = 0 Then
            MkDir(Application.StartupPath & "\StudentFiles")
        End If
        ' StudentPath is assigned here on the worker thread, not on the UI thread.
        StudentPath = CVideo.VideoPath & "\TestShots"
        ' Kill with a wildcard raises an error when nothing matches, so Dir first confirms that at
        ' least one file exists.
        If Len(Dir(CVideo.VideoPath & "\TestShots\*.*", FileAttribute.Normal)) <> 0 Then
            Kill(CVideo.VideoPath & "\TestShots\*.*")
        End If


    End Sub
    ''' <summary>
    ''' Saves the current DoReport and ShowUI values so RegUpdateErrorLogging(True) can restore
    ''' them. The key is opened for writing, which needs write access to HKLM. If it cannot be
    ''' opened, rkDef is Nothing and On Error Resume Next skips every later line, leaving both saved
    ''' fields unchanged.
    ''' </summary>
    Private Sub SetRegErrorLoggingDef()
        On Error Resume Next
        Dim rkDef As Microsoft.Win32.RegistryKey
        rkDef = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\PCHealth\ErrorReporting", True)
        DoReportDef = rkDef.GetValue("DoReport")
        ShowUIDef = rkDef.GetValue("ShowUI")
        rkDef.Close()
    End Sub
    ''' <summary>
    ''' False writes 0 to both values. True writes back whatever DoReportDef and ShowUIDef hold,
    ''' which are the saved values only if SetRegErrorLoggingDef ran first. Failures are skipped
    ''' silently.
    ''' </summary>
    Private Sub RegUpdateErrorLogging(ByVal Enabled As Boolean)
        On Error Resume Next
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\PCHealth\ErrorReporting", True)
        If Enabled Then
            rk.SetValue("DoReport", DoReportDef)
            rk.SetValue("ShowUI", ShowUIDef)
        Else
            rk.SetValue("DoReport", 0)
            rk.SetValue("ShowUI", 0)
        End If

        rk.Close()
    End Sub
    ''' <summary>
    ''' Each key defaults to "enabled", and only that exact lowercase text turns a view on. Only
    ''' instruction, practice and fitting add to ViewsAvailable.
    ''' </summary>
    Private Sub LoadAppConfig()

        InstructionView = IIf(INI.GetIniKeyValue(VectorProINI, "ApplicationConfig", "instruction", "enabled") = "enabled", True, False)
        If InstructionView Then ViewsAvailable = ViewsAvailable + 1
        PracticeView = IIf(INI.GetIniKeyValue(VectorProINI, "ApplicationConfig", "practice", "enabled") = "enabled", True, False)
        If PracticeView Then ViewsAvailable = ViewsAvailable + 1
        FittingView = IIf(INI.GetIniKeyValue(VectorProINI, "ApplicationConfig", "fitting", "enabled") = "enabled", True, False)
        If FittingView Then ViewsAvailable = ViewsAvailable + 1
        ReportsView = IIf(INI.GetIniKeyValue(VectorProINI, "ApplicationConfig", "reportsmenu", "enabled") = "enabled", True, False)
        OptionsView = IIf(INI.GetIniKeyValue(VectorProINI, "ApplicationConfig", "optionsmenu", "enabled") = "enabled", True, False)
        VideoView = IIf(INI.GetIniKeyValue(VectorProINI, "ApplicationConfig", "videocontrol", "enabled") = "enabled", True, False)
        ' The navigation picture is hidden only when exactly one of the three views is on. With
        ' zero, two or three it stays visible.
        If ViewsAvailable = 1 Then
            picNav.Visible = False
        Else
            picNav.Visible = True
        End If
        SetAppConfig()
    End Sub
    ''' <summary>
    ''' Applies the three menu flags to their controls. It can be called again whenever OptionsView,
    ''' ReportsView or VideoView change.
    ''' </summary>
    Friend Sub SetAppConfig()

        If OptionsView = True Then
            PreferencesToolStripMenuItem.Enabled = True
        Else
            PreferencesToolStripMenuItem.Enabled = False
        End If

        If ReportsView = True Then
            butReports.Enabled = True
        Else
            butReports.Enabled = False
        End If

        If VideoView = True Then
            loptions.Enabled = True
        Else
            loptions.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Everything runs inside one Try. The first exception shows its message and stack trace and
    ''' skips every later step, leaving the form with only the settings made before the failure.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Any Hand value other than exactly "Right-handed" is treated as left-handed.
            ' DisplayArrow and DisplayArrowAvg follow the same rule.
            If Hand = "Right-handed" Then
                vd.Set_Hand(vData.Hand.Right_Hand)
            Else
                vd.Set_Hand(vData.Hand.Left_Hand)
            End If

            Dim OS As OperatingSystem = Environment.OSVersion
            Dim v As Version = OS.Version

            If v.Major = 5 And v.Minor = 1 Then 'WinXP
                XP_OS = True
            Else
                XP_OS = False
            End If

            Default_Hand = Hand
            profileFitting.Right_Hand = IIf(Hand = "Right-handed", True, False)
            ProfileInstruction.Right_Hand = IIf(Hand = "Right-handed", True, False)
            vImpact1.SizeMode = 0
            SAImpact1.SizeMode = 1
            vImpact1.UseDriverImage = True
            SAImpact1.UseDriverImage = True
            resetImpact()
            Dim createdNew As Boolean
            ' The named mutex is visible to other processes. The constructor makes this thread its
            ' owner only when createdNew comes back True.
            VectorDataReady = New Mutex(True, "vpSem_vpUserRunning", createdNew)

            ts.Renderer = New myToolStripRenderer
            ' Any positive number in ShowMainMsg shows fd at the top-left corner of the screen. A
            ' missing key gives Val 0, so fd is not shown.
            If Val(INI.GetIniKeyValue(VectorProINI, "Startup", "ShowMainMsg", "")) > 0 Then
                ShowMsg = True
                fd.SetRef(Me, 0)
                fd.Left = 0
                fd.Top = 0
                fd.FormBorderStyle = FormBorderStyle.Fixed3D
                fd.Show()
            End If

            vd.SetCOMPort = INI.GetIniKeyValue(VectorProINI, "Setup", "PORT", "")
            vd.SendDataToSerialPort = IIf(LCase(INI.GetIniKeyValue(VectorProINI, "Setup", "Serial", "")) = "true", True, False)
            ' The laser port is read in upper case through vd rather than INI. A blank value falls
            ' back to COM100.
            COMPortLazer = UCase(vd.iniGetKeyValue(VectorProINI, "ClubSensor", "COM_Port_Lazer"))
            If Trim(COMPortLazer) = "" Then
                COMPortLazer = "COM100"
            End If
            Club_Sensor.Com_Port_Lazer = COMPortLazer
            Club_Sensor.Company_Name = "BrateTec"
            Club_Sensor.Company_Application_Name = "VectorPro"
            Club_Sensor.Company_License_Key = "YOUR-COMPANY-LICENSE-KEY"
            TmrStartUp.Interval = 6800

            TmrStartUp.Enabled = True
            LoadAppConfig()

            If CurrLanguage = "Japanese" Then
                lClubSpeed.ForeColor = Drawing.Color.Goldenrod
                cp.PracticeRangeTitle = My.Resources.JapaneseRes.PracticeRange
            Else
                lClubSpeed.ForeColor = lBallSpeed.ForeColor
                cp.PracticeRangeTitle = "Practice Range"
            End If
            Dim StartIntro As String
            ' The match is case-sensitive. "True" launches the intro with Shell on the UI thread,
            ' "False" skips it, and any other value, including a missing key, starts it through
            ' IntroBackgroundWorker1. So the intro runs unless the key is exactly "False".
            StartIntro = INI.GetIniKeyValue(VectorProINI, "StartUp", "Intro", "")
            Select Case StartIntro
                Case "True"
                    Shell("vectorprointro.exe", vbNormalFocus)
                Case "False"
                Case Else
                    IntroBackgroundWorker1.RunWorkerAsync()
            End Select
            SetRegErrorLoggingDef()
            ' Moving the label to -500 puts it off-screen.
            lmsgTerminated2.Left = -500
            getCurrentMeasureType()

            cp.StartupPath = Application.StartupPath
            ' These units are overwritten with MPH and Yards before InitializePractice runs, so
            ' those fixed values are the ones in place for that call.
            cp.dist_Unit = distUnit
            cp.speed_Unit = speedUnit

            ' Val of a missing or zero value is 0, which becomes panel 1. Any other number goes to
            ' swishSM unchanged.
            currVisualFitting = Val(INI.GetIniKeyValue(VectorProINI, "Fitting", "StartPanel", ""))
            If currVisualFitting = 0 Then
                currVisualFitting = 1
                swishSM(currVisualFitting)
            Else
                swishSM(currVisualFitting)
            End If

            chkScoreType()
            SetDirCleanupBackgroundWorker.RunWorkerAsync()
            Leadtools.RasterSupport.Unlock(Leadtools.RasterSupportType.Kernel, "YOUR-LEADTOOLS-KEY")


            cp.StartupPath = Application.StartupPath
            cp.speed_Unit = "MPH"
            cp.dist_Unit = "Yards"
            cp.CodecPath = Application.StartupPath & "\codec"
            cp.VectorProINI_File = VectorProINI
            cp.InitializePractice()

            Dim practiceBG As String
            practiceBG = ""
            ' There are three cases. An empty key writes the default bitmap path to the INI and
            ' loads it with mode 1. A path to an existing file loads with mode 2. A path to a
            ' missing file resets the INI to the default and loads it with mode 1.
            practiceBG = INI.GetIniKeyValue(VectorProINI, "PracticeBackground", "Image", "")
            If Len(practiceBG) = 0 Then
                INI.WriteIniKeyValue(VectorProINI, "PracticeBackground", "Image", Application.StartupPath & "\images\practicedef.bmp")
                practiceBG = Application.StartupPath & "\images\practicedef.bmp"
                cp.LoadPracticeImage(practiceBG, 1)
            ElseIf Len(Dir(practiceBG, FileAttribute.Normal)) > 0 Then
                cp.LoadPracticeImage(practiceBG, 2)
            Else
                INI.WriteIniKeyValue(VectorProINI, "PracticeBackground", "Image", Application.StartupPath & "\images\practicedef.bmp")
                practiceBG = Application.StartupPath & "\images\practicedef.bmp"
                cp.LoadPracticeImage(practiceBG, 1)
            End If

            ' The base name holds the chosen background, while the working file is always
            ' Practice.bmp under images. Both are set before plotLine and AddPracticeStamp.
            cp.PraticeImagePathFileNameBase = practiceBG

            cp.PraticeImagePathFileName = Application.StartupPath & "\images\Practice.bmp"
            cp.plotLine()
            cp.AddPracticeStamp()

            ' Only panels 1 to 3 are accepted. For example, a stored 5 or a missing key gives
            ' swish(1).
            currVisual = Val(INI.GetIniKeyValue(VectorProINI, "Main", "StartPanel", ""))
            If currVisual >= 1 And currVisual <= 3 Then
                swish(currVisual)
            Else
                swish(1)
            End If


            cmbAnalysis.SelectedIndex = 0

            ' The shot grid is reset to its header row only, with no fixed columns.
            grdShot.Cols.Fixed = 0
            grdShot.Rows.Count = 1
            grdShot.AutoSizeRow(0)

            uNameID = -1

            Dim monitorNbr As String
            monitorNbr = Trim(INI.GetIniKeyValue(VectorProINI, "PracticeMonitor", "MonitorNbr", ""))
            ' An empty value or "OFF" shows OFF, and "1" or "2" show that number. Any other value
            ' leaves butScr.Text as it was.
            Select Case monitorNbr
                Case "", "OFF"
                    butScr.Text = "OFF"
                Case "1"
                    butScr.Text = "1"
                Case "2"
                    butScr.Text = "2"
            End Select
            Me.Cursor = Cursors.Default
            FlushMemory()
            ' Only the interval is set here; the timer is not enabled.
            TmrVectorConnected.Interval = 2000


            CurrentShortNbr = 0
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("VectorPro Load Error: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' The check runs only when vd is connected and the firmware version is numerically between 0
    ''' and 4, both excluded. For example, "3.2" shows the dialog, while "4" or a non-numeric value
    ''' (Val 0) does not. Once the modal dialog closes, ExitApp is always called.
    ''' </summary>
    Private Sub ShowFirmwareMsg()
        If vd.Connected AndAlso (Val(vd.FirmWareVersion) > 0 And Val(vd.FirmWareVersion) < 4) Then
            Dim fm As New frmFirmWareMsg
            fm.SetRef(Me)
            fm.ShowDialog(Me)
            ExitApp()
        End If
    End Sub
    ''' <summary>
    ''' The match is exact and case-sensitive. Any other value, or a missing key, leaves ScoreType
    ''' unchanged.
    ''' </summary>
    Private Sub chkScoreType()
        Select Case INI.GetIniKeyValue(VectorProINI, "Setup", "PerformanceIndex", "")
            Case "LE"
                ScoreType = "LE"
            Case "PTI"
                ScoreType = "PTI"
            Case "None"
                ScoreType = "None"
        End Select
    End Sub

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub
    ''' <summary>
    ''' Stopping the live stream before init lets this be called while a stream is already running.
    ''' </summary>
    Private Sub StartVideoStream()
        CVideo.LiveStop()
        CVideo.init()
    End Sub
    Private Sub cmbPreRoll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPreRoll.SelectedIndexChanged
        ' The selected item is stored as is, and its numeric Val is written under the "video"
        ' section so it can be read back later.
        CVideo.PreRoll = cmbPreRoll.Items(cmbPreRoll.SelectedIndex)
        INI.WriteIniKeyValue(VectorProINI, "video", "PreRoll", Val(CVideo.PreRoll))
    End Sub
    Private Sub cmbClipLength_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClipLength.SelectedIndexChanged
        CVideo.ClipLength = cmbClipLength.Items(cmbClipLength.SelectedIndex)
        INI.WriteIniKeyValue(VectorProINI, "video", "ClipLength", Val(CVideo.ClipLength))
    End Sub
    Private Sub cVideo_status_update(ByVal msg As String)
        Me.Text = msg
    End Sub

    Private Sub cVideo_VideoReady(ByVal isReady As Boolean, ByVal valid As Boolean)

    End Sub
    Private Sub cVideo_CurrentFrame(ByVal Frame As Integer)
        Me.Text = Frame
    End Sub

    ''' <summary>
    ''' Right-handed players get image 0 for negative values and image 1 otherwise. Left-handed
    ''' players get the mirror of that. For example, -3 gives image 0 for right-handed and image 1
    ''' for left-handed, and zero or non-numeric text (Val 0) counts as non-negative.
    ''' </summary>
    Friend Sub DisplayArrow(ByVal value As String)
        If Not IsNothing(picOffLineDirection.Image) Then picOffLineDirection.Image = Nothing
        If Hand = "Right-handed" Then
            If Val(value) < 0 Then
                picOffLineDirection.Image = imageArrow.Images(0)
            Else
                picOffLineDirection.Image = imageArrow.Images(1)
            End If
        Else
            If Val(value) < 0 Then
                picOffLineDirection.Image = imageArrow.Images(1)
            Else
                picOffLineDirection.Image = imageArrow.Images(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same hand and sign rule as DisplayArrow, but sets the picture for the average
    ''' value.
    ''' </summary>
    Private Sub DisplayArrowAvg(ByVal value As String)
        If Not IsNothing(picOffLineDirectionAvg.Image) Then picOffLineDirectionAvg.Image = Nothing
        If Hand = "Right-handed" Then
            If Val(value) < 0 Then
                picOffLineDirectionAvg.Image = imageArrow.Images(0)
            Else
                picOffLineDirectionAvg.Image = imageArrow.Images(1)
            End If
        Else
            If Val(value) < 0 Then
                picOffLineDirectionAvg.Image = imageArrow.Images(1)
            Else
                picOffLineDirectionAvg.Image = imageArrow.Images(0)
            End If
        End If
    End Sub

End Class
