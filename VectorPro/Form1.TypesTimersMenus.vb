' Startup wiring, shot and weather record types, and the main form's timer, menu and mouse
' handlers. TmrStartUp runs the startup sequence once: it starts vpProcess, applies video and
' display settings from the INI file, and may run the setup wizard. Only after that does it enable
' TmrVectorConnected and Timer1. TmrVectorConnected then polls the engine connection and may show
' the trigger dialog once. A right-click in grdShot stores MouseRow, which delShot_Click later
' uses. CVideo's "Video Saved" status sets VideoReady, which tmrVideoCapture polls before copying
' files and calling playVideo.
Imports System.IO
Imports System.ComponentModel
Imports cVideo
Imports ClubSensor

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Sent with HTCAPTION in ts_MouseDown so that dragging the tool strip moves the borderless
    ''' form.
    ''' </summary>
    Friend Const WM_NCLBUTTONDOWN As Int32 = &HA1

    ''' <summary>
    ''' These values are passed to frmUser.SetRef and compared with currVisual in playVideo.
    ''' </summary>
    Public Enum Session
        Instruction = 1
        Practice = 2
        Fitting = 3
    End Enum

    '=======================Program Level Public Constants Set Here =============================
    Friend Enum UnitType
        Distance = 1
        Speed = 2
    End Enum


    ''' <summary>
    ''' Every measured value is held as a String, so callers must convert it before doing any
    ''' arithmetic with it.
    ''' </summary>
    Public Structure shotData
        Dim Item As String
        Dim recID As Integer
        Dim ballspeed As String
        Dim clubspeed As String
        Dim clubspeed_Calculated As Boolean 'Clubhead Speed Calculated from CoverFactor!
        Dim launchAngle As String
        Dim descendingAngle As String
        Dim effectiveLaunchAngle As String
        Dim backSpin As String
        Dim sideSpin As String
        Dim sideAngle As String
        Dim TotalDist As String
        Dim TotalDistAvg As String  'Running Avg for Instruction Mode
        Dim TotalOffLine As String
        Dim carryDist As String
        Dim carryDistAvg As String  'Running Avg %
        Dim carryOffline As String
        Dim carryOfflineAvg As String 'Running Avg %
        Dim roll As String
        Dim score As String
        Dim clubPath As String
        Dim clubAttack As String
        Dim clubFaceAngle As String
        Dim TotalSpin As String
        Dim offline As String
        Dim flightTime As String
        Dim maxHeight As String
        Dim DateCreated As String 'Date Time Created
        Dim shotNbr As Integer
        Dim videoFile As String
        Dim BallFile As String  'Special File to Store Ball Images
        Dim AnnotationVideoFile As String
        Dim AnnotationFlagFile As String
    End Structure
    'Weather 
    Public Structure Weather
        Dim Units As String
        Dim AltitudeFeet As Double
        Dim TemperatureF As Double
        Dim HumidityPercent As Double
        Dim BarometerINHg As Double
        Dim WindSpeedMPH As Double
        Dim WindDirectionDeg As Double
    End Structure

    '=======================Program Level Public Constants Set Here =============================
    ''' <summary>
    ''' One-shot startup handler. It disables itself first so the blocking sleeps and dialogs below
    ''' cannot let a second tick run it again. vProStarting stays True until the end.
    ''' </summary>
    Private Sub TmrStartUp_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrStartUp.Tick
        vProStarting = True


        Me.TmrStartUp.Enabled = False
        ' Setting the interval has no effect until the timer is enabled again somewhere else.
        Me.TmrStartUp.Interval = 1000

        Dim PreRoll As String
        Dim ClipLength As String
        Dim vpPath As String
        Dim vpTemp As String
        Dim ShowClubCalc As String

        ' Dir returns an empty string when the file is missing, so without vpProcess.exe this
        ' whole block is skipped and no message is shown.
        If Len(Dir(vpProcessPath & "\vpProcess.exe")) > 0 Then
            vpPath = vpProcessPath & "\vpProcess.exe"
            vpTemp = Dir(vpPath, vbNormal)
            If Len(vpTemp) > 0 Then
                StartvpProcess()
                ' This call blocks the UI thread for two seconds after vpProcess is started.
                Threading.Thread.Sleep(2000)
            Else
                MsgBox("Unable to Start vpProcess ...", MsgBoxStyle.Critical, "Error")
            End If
        End If

        PreRoll = Trim(INI.GetIniKeyValue(VectorProINI, "Video", "PreRoll", ""))
        ' Val turns the INI text into a number, and a missing, zero, negative or non-numeric value
        ' falls back to 2. For example, "3" gives 3 and "abc" gives 2.
        If Val(PreRoll) > 0 Then CVideo.PreRoll = PreRoll Else CVideo.PreRoll = 2
        Me.cmbPreRoll.Text = CVideo.PreRoll
        ClipLength = Trim(INI.GetIniKeyValue(VectorProINI, "Video", "ClipLength", ""))
        ' This follows the same rule as PreRoll, but the fallback here is 1.
        If Val(ClipLength) > 0 Then CVideo.ClipLength = ClipLength Else CVideo.ClipLength = 1
        Me.cmbClipLength.Text = CVideo.ClipLength
        ' The comparison is exact and case-sensitive, so "true" or a missing key counts as off and
        ' shows lvideoPic in place of the stream.
        If INI.GetIniKeyValue(VectorProINI, "Camera", "Use", "") = "True" Then 'If VideoDevice ID is saved in VectorPro.ini then Start VideoStream
            Me.chkUsingVideo.Checked = True
            StartVideoStream()
            If Me.lvideoPic.Visible Then Me.lvideoPic.Visible = False
        Else
            'Custom Video Message if ON/AR Not Selected!
            Me.chkUsingVideo.Checked = False
            If Not Me.lvideoPic.Visible Then Me.lvideoPic.Visible = True : Me.lvideoPic.BringToFront()
        End If
        ShowClubCalc = ""
        ShowClubCalc = INI.GetIniKeyValue(VectorProINI, "Main", "ShowClubCalc", "")
        ' A blank value defaults to 2, which shows both ball and club speed.
        If Len(Trim(ShowClubCalc)) = 0 Then ShowClubCalc = "2"
        ' Values outside 0 to 2 are ignored, and both impact controls then keep whatever Show_Data
        ' they already had.
        If Val(ShowClubCalc) < 3 And Val(ShowClubCalc) > -1 Then
            'VectorData Code - Show Club Head Speed in Ball Speed Grid
            '0 - Ball Speed
            '1 - Club Head Speed
            '2 - Both Ball and Club Speed
            Me.vImpact1.Show_Data = Val(ShowClubCalc)
            Me.SAImpact1.Show_Data = Val(ShowClubCalc)
        End If


        ' This reads vectorpro.ini from the startup path directly. Only the exact text "True"
        ' skips the wizard; any other value, or no value, runs it after a two-second pause.
        If INI.GetIniKeyValue(Application.StartupPath & "\vectorpro.ini", "StartUp", "Wizard", "") = "True" Then
        Else
            Threading.Thread.Sleep(2000)
            StartWizard()
        End If

        ' Both timers start only after StartWizard returns, so connection polling never runs while
        ' the startup wizard is open.
        Me.TmrVectorConnected.Enabled = True
        Me.Timer1.Enabled = True

        vProStarting = False

    End Sub

    ''' <summary>
    ''' This is a one-shot handler that opens the practice range form on the monitor number shown in
    ''' butScr and saves that choice to the INI file. A value of zero or non-numeric text stores
    ''' "OFF" and opens nothing.
    ''' </summary>
    Private Sub TimerScr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerScr.Tick
        TimerScr.Enabled = False
        TimerScr.Interval = 1000
        If Val(butScr.Text) > 0 Then
            ' f is a form-level field, so each tick that passes this check replaces the previous
            ' practice form reference.
            f = New frmPractice
            f.fMain = Me
            f.CurrentScr = butScr.Text
            butScr.Text = butScr.Text
            vd.iniSetKeyValue(VectorProINI, "PracticeMonitor", "MonitorNbr", butScr.Text)
        Else
            vd.iniSetKeyValue(VectorProINI, "PracticeMonitor", "MonitorNbr", "OFF")
            Exit Sub
        End If

        Dim DeviceName As String
        Dim Scr As System.Windows.Forms.Screen
        For Each Scr In System.Windows.Forms.Screen.AllScreens
            DeviceName = Scr.DeviceName
            ' This reads the single character after the first "Y" in the device name. For
            ' "\\.\DISPLAY2", the "Y" is at position 11, so the character "2" is compared with
            ' butScr.
            If Val(Mid(DeviceName, InStr(DeviceName, "Y") + 1, 1)) = Val(butScr.Text) Then
                Exit For
            End If
        Next

        ' If no screen matches, the For Each variable is left holding the last screen enumerated,
        ' so the form opens there.
        f.Bounds = Scr.Bounds
        f.Tag = "*"
        f.cp.StartupPath = Application.StartupPath
        f.cp.PraticeImagePathFileNameBase = cp.PraticeImagePathFileNameBase
        f.cp.PraticeImagePathFileName = cp.PraticeImagePathFileName
        f.cp.VectorProINI_File = Application.StartupPath & "\vectorpro.ini"
        f.cp.speed_Unit = "MPH"
        f.cp.dist_Unit = "Yards"
        f.cp.CodecPath = Application.StartupPath & "\codec"
        ' The paths and units above must be set before InitializePractice. The image, line and
        ' stamp are then drawn before the form is shown.
        f.cp.InitializePractice()
        f.cp.LoadPracticeImage(cp.PraticeImagePathFileNameBase, 2)
        f.cp.plotLine()
        f.cp.AddPracticeStamp()

        f.Show()

        If CurrLanguage = "Japanese" Then
            f.cp.PracticeRangeTitle = "TaltaRio " & My.Resources.JapaneseRes.PracticeRange
        Else
            f.cp.PracticeRangeTitle = "VectorPro " & "Practice Range"
        End If
    End Sub

    ''' <summary>
    ''' beginSet is always True, so the second Case matches when TrackBarVisible is True. Each click
    ''' flips the bar and sets the opposite label.
    ''' </summary>
    Private Sub butTBarVisible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTBarVisible.Click
        Dim beginSet As Boolean
        beginSet = True

        Select Case cp.TrackBarVisible
            Case False
                butTBarVisible.Text = "Hide Bar"
                cp.TrackBarVisible = True
            Case beginSet
                butTBarVisible.Text = "Show Bar"
                cp.TrackBarVisible = False
        End Select

    End Sub

    ''' <summary>
    ''' Deletes the row last right-clicked in grdShot. The button stays disabled while the delete
    ''' runs, so repeated clicks are ignored, and every exit path enables it again. Any exception is
    ''' discarded.
    ''' </summary>
    Private Sub delShot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles delShot.Click
        Try
            If Not picDelete.Enabled Then Exit Sub
            Me.delShot.Enabled = False
            ' While a saved session is being viewed, nothing is deleted.
            If Not ViewingSavedSession Then
                ' MouseRow comes from grdShot_MouseDown. The row must have data in column 2 and be
                ' at least 1.
                If IsNothing(grdShot.GetData(MouseRow, 2)) Then
                    Me.delShot.Enabled = True
                    Exit Sub
                End If
                If MouseRow < 1 Then Me.delShot.Enabled = True : Exit Sub
                ' The clicked row is selected first, and DeleteLastShot then receives the shot
                ' count from lShotCnt.
                grdShotClick(MouseRow)
                DeleteLastShot(Val(lShotCnt.Text))
                ' MouseRow is reset so that the next delete needs a fresh right-click.
                MouseRow = 0
            End If
            Me.delShot.Enabled = True
        Catch ex As Exception
            Me.delShot.Enabled = True
        End Try
    End Sub

    Private Sub butReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReports.Click
        showReports()

    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        ShowOptions()
    End Sub


    Private Sub UpdateCompanyInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateCompanyInformationToolStripMenuItem.Click
        Dim companyInfo As New frmCompany
        companyInfo.SetRef(Me)
        companyInfo.ShowDialog(Me)
    End Sub


    Private Sub ApplicationConfigurationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplicationConfigurationToolStripMenuItem.Click
        Dim appConfig As New frmAppConfig
        appConfig.SetRef(Me)
        appConfig.Show()
    End Sub

    Private Sub VectorProHelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VectorProHelpToolStripMenuItem.Click
        ShowHelp()
    End Sub

    Private Sub AboutVectorProToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutVectorProToolStripMenuItem.Click
        showAbout()
    End Sub

    Private Sub butExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExit.Click
        ExitApp()
    End Sub

    Private Sub ShowAdvanceModeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowAdvanceModeToolStripMenuItem.Click
        Dim showProductionOnly As Boolean

        showProductionOnly = False
        ' The engine window is first collapsed to zero size at the origin. It is then either
        ' detached and shown below, or handled by Engine_ShowAdvance.
        MoveWindow(vd.vpHwnd, 0, 0, 0, 0, -1)
        Dim bodystring As String
        ' Both INI flags are checked independently. If both are 1, both blocks run and the Service
        ' Center caption is the one left on the window.
        If Val(INI.GetIniKeyValue(vpProcessPath & "\" & vpINIFile, "Setup", "ProductionControls", "0")) = 1 Then
            showProductionOnly = True
            vd.VectorProAction(vd.vpCmd.VP_CMD_SHOW_PRODCON, 0, 0, "")
            ' A nonzero handle converts to True, so the window is detached only when a handle
            ' exists.
            If vd.vpHwnd Then vd.SetVpParent(0)
            vd.VectorProAction(vd.vpCmd.VP_CMD_SHOW, 0, 0, "")
            vd.ShowWindow(vd.vpHwnd, 1)
            bodystring = "Vector Pro Production Mode"

            ' WM_SETTEXT sets the detached engine window's caption.
            vd.SendMessageStr(vd.vpHwnd, vd.WM_SETTEXT, 0, bodystring)
        End If
        If Val(INI.GetIniKeyValue(vpProcessPath & "\" & vpINIFile, "Setup", "ServiceCenterControls", "0")) = 1 Then
            showProductionOnly = True
            vd.VectorProAction(vd.vpCmd.vpAutoService, 0, 0, "")
            If vd.vpHwnd Then vd.SetVpParent(0)
            vd.VectorProAction(vd.vpCmd.VP_CMD_SHOW, 0, 0, "")
            vd.ShowWindow(vd.vpHwnd, 1)
            bodystring = "Vector Pro Service Center Mode"
            vd.SendMessageStr(vd.vpHwnd, vd.WM_SETTEXT, 0, bodystring)
        End If
        If showProductionOnly = False Then
            vd.Engine_ShowAdvance()
        End If
    End Sub

    Private Sub menuSetupWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSetupWizard.Click
        StartWizard()

    End Sub

    ''' <summary>
    ''' The order matters. The engine timer is stopped and the window is moved off screen before the
    ''' engine is shut down. Shell with Wait set to True blocks until vpWizard.exe, which receives
    ''' the engine window handle, exits. Only then is the engine parented back into panEngine and
    ''' reset.
    ''' </summary>
    Private Sub StartWizard()
        vd.tmrEngine_Enabled = False
        WizardRunning = True
        ' DoEvents lets pending UI messages run before the blocking Shell call.
        Application.DoEvents()
        MoveWindow(vd.vpHwnd, -2000, -1000, 0, 0, -1)
        vd.VectorProAction(vd.vpCmd.vpEngineDown, 0, 0, "")
        Shell(Application.StartupPath & "\vpWizard.exe " & vd.vpHwnd, AppWinStyle.NormalFocus, True)
        WizardRunning = False
        vd.SetVpParent(Me.panEngine.Handle)
        vd.VectorProAction(vd.vpCmd.vpEngineReset, 0, 0, "")
        vd.tmrEngine_Enabled = True
    End Sub

    ''' <summary>
    ''' The user fields are cleared so that frmUser opens blank. This handler differs from
    ''' PicPenSession_Click only in the session passed.
    ''' </summary>
    Private Sub lShowSkill2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lShowSkill2.Click

        Dim userinfo As New frmUser
        uName = ""
        uAddr = ""
        uCity = ""
        uState = ""
        uZip = ""
        uPhone = ""
        uEmail = ""
        userinfo.SetRef(Me, Session.Practice)
        userinfo.Show()
    End Sub

    Private Sub PicPenSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicPenSession.Click

        Dim userinfo As New frmUser
        uName = ""
        uAddr = ""
        uCity = ""
        uState = ""
        uZip = ""
        uPhone = ""
        uEmail = ""
        userinfo.SetRef(Me, Session.Instruction)
        userinfo.Show()

    End Sub

    Private Sub butMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub ts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ts.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            ' With HTCAPTION, Windows treats a left press on the tool strip as a press
            ' on the title bar and drags the borderless form. ReleaseCapture must come first, or
            ' the tool strip keeps the mouse capture and the move never starts.
            SendMessage(Me.Handle.ToInt32(), WM_NCLBUTTONDOWN, HTCAPTION, 0)

        End If
    End Sub
    Private Sub butReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReset.Click
        ' Only the exact text "TRUE", or a blank value, shows the refresh dialog. On that path
        ' this handler neither clears the data nor changes ViewingSavedSession itself.
        If INI.GetIniKeyValue(VectorProINI, "Shot", "ShowRefreshMsg", "") = "TRUE" Or Trim(INI.GetIniKeyValue(VectorProINI, "Shot", "ShowRefreshMsg", "")) = "" Then
            Dim rstMsg As New frmRefresh
            rstMsg.SetRef(Me)
            rstMsg.ShowDialog(Me)
        Else
            ViewingSavedSession = False
            ClearData()
        End If

    End Sub

    Friend Sub ClearData()
        ' After the display is reset, txtItem is set back to "vls".
        Me.resetDisplay(True, True)
        txtItem.Text = "vls"

    End Sub

    ''' <summary>
    ''' Polls the engine connection and swaps the status icon and tooltip. The timer is disabled
    ''' around showTriggerDefaultMsg so that its modal dialog cannot let further ticks run this
    ''' handler again.
    ''' </summary>
    Private Sub TmrVectorConnected_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrVectorConnected.Tick

        If vd.Connected Then
            Me.lvpConnected.Image = My.Resources.MainRes.Connected
            Me.lvpConnected.ToolTipText = IIf(CurrLanguage = "Japanese", My.Resources.JapaneseRes.VectorPro_Connected, "VectorPro Connected!")
            TmrVectorConnected.Enabled = False
            showTriggerDefaultMsg()
            TmrVectorConnected.Enabled = True
        Else
            Me.lvpConnected.Image = My.Resources.MainRes.ConnectedNot
            Me.lvpConnected.ToolTipText = IIf(CurrLanguage = "Japanese", My.Resources.JapaneseRes.VectorPro_NotConnected, "VectorPro Not Connected!")
        End If
    End Sub
    Private Sub showTriggerDefaultMsg()
        ' The check runs only for firmware 4 or later. ShowDefaultTriggerMsg is cleared before the
        ' dialog opens, so the dialog appears at most once until that flag is set again.
        If Val(vd.FirmWareVersion) >= 4 Then
            If ShowDefaultTriggerMsg AndAlso vd.Connected AndAlso vd.Trigger_DefaultFlag <> 1 Then
                Me.TmrVectorConnected.Enabled = False
                ShowDefaultTriggerMsg = False
                Dim frmTriggerMsg As New frmDefaultMsg
                frmTriggerMsg.SetRef(Me)
                frmTriggerMsg.ShowDialog(Me)
                ' The microphone settings are applied only if TriggerDefault is set when the
                ' dialog closes.
                If TriggerDefault Then vd.SetMicroPhoneSensitivity(11, 33, True)
                Me.TmrVectorConnected.Enabled = True
            End If
        End If
    End Sub

    Private Sub grdShot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdShot.MouseDown
        ' While a delete is running, delShot is disabled, so MouseRow cannot change during that
        ' delete.
        If Not Me.delShot.Enabled Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            MouseRow = grdShot.MouseRow
        End If
    End Sub

    Private Sub ts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ts.MouseEnter
        Me.Focus()
    End Sub

    Private Sub lShotCnt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lShotCnt.TextChanged
        ' Tag holds the label's base Left position. A count above 9 shifts the label 6 pixels
        ' left, so "12" sits at Tag minus 6 and "7" sits at Tag.
        If Val(lShotCnt.Text) > 9 Then
            lShotCnt.Left = lShotCnt.Tag - 6
        Else
            lShotCnt.Left = lShotCnt.Tag
        End If

    End Sub

    Private Sub lShotMaxCnt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lShotMaxCnt.TextChanged
        If Val(lShotMaxCnt.Text) > 9 Then
            lShotMaxCnt.Left = lShotMaxCnt.Tag - 6
        Else
            lShotMaxCnt.Left = lShotMaxCnt.Tag
        End If

    End Sub

    ''' <summary>
    ''' Only the exact message "Video Saved" sets VideoReady, which tmrVideoCapture_Tick_1 waits
    ''' for.
    ''' </summary>
    Private Sub CVideo_status_update1(ByVal msg As String) Handles CVideo.status_update
        If msg = "Video Saved" Then
            VideoReady = True
        End If

    End Sub

    Private Sub Club_Sensor_ClubData(ByVal DataReady As Boolean, ByVal ErrorMsg As String, ByVal SensorType As ClubSensor.ClubSensor.Sensor) Handles Club_Sensor.ClubData

        Select Case SensorType
            Case ClubSensor.ClubSensor.Sensor.GolfTek
            Case ClubSensor.ClubSensor.Sensor.BrateTec_Sensor_Mat
        End Select
    End Sub



    Private Sub Label12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label12.Click

    End Sub

    Private Sub vpWizard_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles vpWizard.DoWork

        ' This runs StartWizard on the BackgroundWorker's thread instead of the UI thread.
        StartWizard()
    End Sub
    Private Sub tmrVideoCapture_Tick_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrVideoCapture.Tick
        ' On the eleventh tick the timer stops and the counter resets. That same tick still checks
        ' below whether the video is ready.
        tmrVideoCapture_cnt = tmrVideoCapture_cnt + 1
        If tmrVideoCapture_cnt = 11 Then
            tmrVideoCapture.Enabled = False
            tmrVideoCapture_cnt = 0
        End If

        ' Both the saved-status flag and the file capture2.avi must be present. The timer and flag
        ' are cleared before the files are copied, so the copy and playback run once per capture.
        If VideoReady And Len(Dir(CVideo.VideoPath & "\capture2.avi")) > 0 Then
            tmrVideoCapture.Enabled = False
            VideoReady = False
            tmrVideoCapture_cnt = 0
            CopyStudentFiles(gvfileName, gTwoClick)
            playVideo()
        End If

    End Sub
    Private Sub playVideo()

        ' The video plays only if gvfileName exists. CVideo is sent behind Player1 so that the
        ' player is visible.
        If Len(Dir(gvfileName)) > 0 Then
            Me.CVideo.SendToBack()
            ' The status label is sent behind only in the instruction view, so it does not cover the
            ' player.
            If currVisual = Session.Instruction Then lStatus.SendToBack()
            Me.Player1.BringToFront()
            Me.Player1.playFile(gvfileName)
        Else
            MsgBox("playVideo Video File: " & vbCrLf & vbCrLf & gvfileName & vbCrLf & "Not found ")
        End If

    End Sub

End Class
