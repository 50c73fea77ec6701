Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports Xunit

''' <summary>
''' Form1's swing video, camera options, reports and exports, run as the user runs them on the
''' program started by its own entry point.
''' </summary>
Public Class MediaTests
    Private w As VectorPro.Form1
    Private program As Thread
    Private engine As Process

    ''' <summary>Runs action on the window's thread.</summary>
    Private Sub Run(ByVal action As Action)
        w.Invoke(action)
    End Sub

    Private Function Run(Of T)(ByVal f As Func(Of T)) As T
        Return CType(w.Invoke(f), T)
    End Function

    Private Function Until(ByVal seconds As Double, ByVal done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until CBool(w.Invoke(done))
            If Now > limit Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    Private Const EngineFolder As String = "/Bratetec/vpProcess/"

    ''' <summary>
    ''' Starts the program once no engine is installed (its start would ask for it and the licence
    ''' check refuses), and waits until its start-up timer has run; with the camera in use, answers
    ''' the device settings that the start asks for.
    ''' </summary>
    Private Sub Start(Optional ByVal camera As Boolean = False)
        If Directory.Exists(EngineFolder) Then Directory.Delete(EngineFolder, True)
        If camera Then
            Dim ini As New VectorData.cFileIni()
            ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "Camera", "Use", "True")
            ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "video", "PreRoll", "1")
            ChooseCamera()
        End If
        w = CType(StartProgram("VectorPro.exe", New String() {}, program, "Form1"), VectorPro.Form1)
        Dim video As cVideo.cVideo = CType(Find(w, "CVideo"), cVideo.cVideo)
        If camera Then Assert.True(Until(20, Function() video.LiveVideoRunning))
        Thread.Sleep(If(camera, 1000, 8000))
    End Sub

    Private Shared Sub ChooseCamera()
        WhenShown("frmDeviceSettings", Sub(d)
                                            CType(d, cVideo.frmDeviceSettings).cboDevice.SelectedIndex = 0
                                            CType(d, cVideo.frmDeviceSettings).cmdOK.PerformClick()
                                        End Sub)
    End Sub

    ''' <summary>Past the licence check, the engine stand-in linked as Engine_Start links it.</summary>
    Private Sub LinkEngine()
        Run(Sub() w.vd.StartFileMapping(5414900))
        Directory.CreateDirectory(EngineFolder)
        For Each f As String In New String() {"vpProcess.exe", "vpProcess.exe.config", "libkernel32.so", "libuser32.so"}
            File.Copy(f, EngineFolder & f, True)
        Next
        Dim start As New ProcessStartInfo("mono", EngineFolder & "vpProcess.exe")
        start.UseShellExecute = False
        start.WorkingDirectory = EngineFolder
        start.RedirectStandardInput = True
        engine = Process.Start(start)
    End Sub

    Private Sub StopEngine()
        engine.Kill()
        Directory.Delete(EngineFolder, True)
    End Sub

    ''' <summary>Drags the mouse over the control from one point to another.</summary>
    Private Shared Sub Drag(ByVal c As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        For Each e As String In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
            Dim down As Boolean = e = "OnMouseDown"
            GetType(Control).GetMethod(e, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, If(down, x1, x2), If(down, y1, y2), 0)})
        Next
    End Sub

    Private Shared Function Yellow(ByVal p As cPlayer.player, ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim b As New Bitmap(p._viewer.Width, p._viewer.Height)
        p._viewer.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
        Return b.GetPixel(x, y).ToArgb() = Color.Yellow.ToArgb()
    End Function

    ' The shots' video and annotation file names, as the database holds them.
    Private Shared Function ShotFiles() As String()
        Dim command As New OleDb.OleDbCommand("SELECT VideoFile, AnnotationVideoFile FROM tShotData ORDER BY ID", New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Folder & "/v.mdb"))
        command.Connection.Open()
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader(CommandBehavior.Default)
        Dim names As New List(Of String)
        While reader.Read()
            names.Add(Folder & "/StudentFiles/TestShots/" & reader(0).ToString())
            names.Add(Folder & "/StudentFiles/TestShots/" & reader(1).ToString())
        End While
        command.Connection.Close()
        Return names.ToArray()
    End Function

    <Fact>
    Public Sub AShotsSwingClipIsSavedAndPlayedAndItsDrawingStaysWithTheShot()
        If RunElsewhere() Then Return
        Start(True)
        LinkEngine()
        Try
            Dim trk As TrackBar = CType(Find(w, "trkPosition"), TrackBar)
            Dim player As cPlayer.player = CType(Find(w, "Player1"), cPlayer.player)
            engine.StandardInput.WriteLine("220 12 2 3000 -600")
            ' The clip around the shot, PreRoll + ClipLength seconds at 30 frames a second, is
            ' copied to the shot's file and played through.
            Assert.True(Until(20, Function() trk.Maximum = 59 AndAlso trk.Value = 59))
            Dim files As String() = ShotFiles()
            Assert.True(File.Exists(files(0)))
            Assert.Equal(files(0), player.setPlayerFile.Replace("\", "/"))
            ' A line drawn on it is saved when the next shot tees off.
            Run(Sub()
                    Click(Find(w, "picDrawLine"))
                    Drag(player._viewer, 40, 50, 140, 150)
                End Sub)
            engine.StandardInput.WriteLine("150 18 -3 6500 400")
            Assert.True(Until(20, Function() ShotFiles().Length = 4 AndAlso File.Exists(ShotFiles()(2)) AndAlso trk.Value = 59))
            files = ShotFiles()
            Assert.True(File.Exists(files(1)))
            Assert.False(Run(Function() Yellow(player, 90, 100)))
            ' Back on shot 1, its clip and line; a circle drawn there stays with shot 1.
            Run(Sub() Click(Find(w, "lDecrCurrentShot")))
            Assert.Equal(files(0), player.setPlayerFile.Replace("\", "/"))
            Assert.True(Run(Function() Yellow(player, 90, 100)))
            Run(Sub()
                    Click(Find(w, "picDrawCircle"))
                    Drag(player._viewer, 200, 200, 260, 260)
                    Click(Find(w, "lincrCurrentShot"))
                End Sub)
            Assert.False(Run(Function() Yellow(player, 200, 230)))
            Run(Sub() Click(Find(w, "lDecrCurrentShot")))
            Assert.True(Run(Function() Yellow(player, 200, 230) AndAlso Yellow(player, 90, 100)))
            ' Live camera and replay in front in turn; play to the end, a quarter speed, pause,
            ' step, the slider.
            Dim front As Func(Of Control) = Function() player.Parent.Controls.Cast(Of Control)().First(Function(c) c Is player Or c.Name = "CVideo")
            Run(Sub() Click(Find(w, "picLive")))
            Assert.Equal("CVideo", Run(front).Name)
            Run(Sub() Click(Find(w, "picReplay")))
            Assert.Same(player, Run(front))
            Dim tag As Func(Of Integer) = Function() CInt(Find(w, "picPlay").Tag)
            Run(Sub()
                    Click(Find(w, "picStop"))
                    Click(Find(w, "picPlay"))
                End Sub)
            Assert.Equal(1, Run(tag))
            Assert.True(Until(5, Function() trk.Value = 59 AndAlso tag() = 0))
            Run(Sub()
                    Click(Find(w, "picStop"))
                    Click(Find(w, "picHalfSpeed"))
                End Sub)
            Thread.Sleep(1000)
            Run(Sub() Click(Find(w, "picPlay")))
            Dim paused As Integer = Run(Function() trk.Value)
            Assert.InRange(paused, 2, 12)
            Thread.Sleep(300)
            Run(Sub() Click(Find(w, "picStepForward")))
            Assert.Equal(paused + 1, Run(Function() trk.Value))
            Run(Sub()
                    trk.Value = 30
                    GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(trk, {EventArgs.Empty})
                    Click(Find(w, "picStepBackward"))
                End Sub)
            Assert.Equal(29, Run(Function() trk.Value))
        Finally
            StopEngine()
        End Try
    End Sub

    <Fact>
    Public Sub CameraOptionsWriteTheClipTimesAndStartOrReleaseTheCamera()
        If RunElsewhere() Then Return
        Start()
        Dim camera As cVideo.cVideo = CType(Find(w, "CVideo"), cVideo.cVideo)
        Dim ini As New VectorData.cFileIni()
        Dim key As Func(Of String, String, String) = Function(s, k) ini.GetIniKeyValue(Folder & "/VectorPro.ini", s, k, "")
        ' With no [Camera] Use yet, the panel offers the camera; OK asks for the device and starts it.
        ChooseCamera()
        Run(Sub()
                Click(Find(w, "loptions"))
                Assert.True(Find(w, "panOptions").Visible)
                Assert.True(CType(Find(w, "chkUsingVideo"), CheckBox).Checked)
                CType(Find(w, "cmbPreRoll"), ComboBox).SelectedIndex = 6
                CType(Find(w, "cmbClipLength"), ComboBox).SelectedIndex = 2
                Click(Find(w, "butOkOptions"))
            End Sub)
        Assert.Equal("3.5 1.5 True", key("video", "PreRoll") & " " & key("video", "ClipLength") & " " & key("Camera", "Use"))
        Assert.Equal(5.0, camera.PreRoll + camera.ClipLength)
        Assert.True(Run(Function() camera.LiveVideoRunning AndAlso File.Exists(Folder & "/device.xml")))
        ' Unticked, OK releases the camera and forgets its device.
        Run(Sub()
                Click(Find(w, "loptions"))
                CType(Find(w, "chkUsingVideo"), CheckBox).Checked = False
                Click(Find(w, "butOkOptions"))
            End Sub)
        Assert.Equal("False", key("Camera", "Use"))
        Assert.False(Run(Function() camera.LiveVideoRunning OrElse File.Exists(Folder & "/device.xml")))
        Assert.True(Run(Function() Find(w, "lvideoPic").Visible))
    End Sub
End Class
