Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports Xunit

''' <summary>
''' Form1's swing video (J13), camera options (J14), reports (J16) and exports (J17), on the
''' program started by its own entry point; the shots come from the engine stand-in, past the
''' licence check.
''' </summary>
Public Class MediaTests
    Private w As VectorPro.Form1
    Private program As Thread
    Private engine As Process

    Private Function Run(Of T)(ByVal f As Func(Of T)) As T
        Return CType(w.Invoke(f), T)
    End Function

    ''' <summary>Clicks the window's controls named, one after the other.</summary>
    Private Sub Clicks(ByVal ParamArray names() As String)
        w.Invoke(Sub() Array.ForEach(names, Sub(n) Click(Find(w, n))))
    End Sub

    Private Function Until(ByVal seconds As Double, ByVal done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until Run(done)
            If Now > limit Then Return False
            Thread.Sleep(100)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Starts the program and lets its start-up timer run; with the camera in use, the camera is
    ''' chosen in the device settings that the start asks for.
    ''' </summary>
    Private Sub Start(Optional ByVal camera As Boolean = False)
        If camera Then
            Call New VectorData.cFileIni().WriteIniKeyValue(Folder & "/VectorPro.ini", "Camera", "Use", "True")
            Call New VectorData.cFileIni().WriteIniKeyValue(Folder & "/VectorPro.ini", "video", "PreRoll", "1")
            ChooseCamera()
        End If
        w = CType(StartProgram("VectorPro.exe", New String() {}, program, "Form1"), VectorPro.Form1)
        If camera Then Assert.True(Until(20, Function() CType(Find(w, "CVideo"), cVideo.cVideo).LiveVideoRunning))
        ' The start-up timer has run once the connection indicator has been set.
        Dim connected As ToolStripItem = CType(Find(w, "ts"), ToolStrip).Items("lvpConnected")
        Assert.True(Until(30, Function() connected.ToolTipText <> ""))
    End Sub

    Private Shared Sub ChooseCamera()
        WhenShown("frmDeviceSettings", Sub(d)
                                            CType(d, cVideo.frmDeviceSettings).cboDevice.SelectedIndex = 0
                                            CType(d, cVideo.frmDeviceSettings).cmdOK.PerformClick()
                                        End Sub)
    End Sub

    ''' <summary>Past the licence check: the memory mapped as Engine_Start maps it, the engine run from its folder.</summary>
    Private Sub LinkEngine()
        w.Invoke(Sub() w.vd.StartFileMapping(5414900))
        engine = RunEngine()
    End Sub

    Private Sub StopEngine()
        engine.Kill()
        Directory.Delete(EngineFolder, True)
    End Sub

    ''' <summary>Draws on the player with the mouse, after the drawing tool's button.</summary>
    Private Sub Draw(ByVal tool As String, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Clicks(tool)
        For Each e As String In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
            Dim args As New MouseEventArgs(MouseButtons.Left, 1, If(e = "OnMouseDown", x1, x2), If(e = "OnMouseDown", y1, y2), 0)
            w.Invoke(Sub() GetType(Control).GetMethod(e, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Viewer, {args}))
        Next
    End Sub

    Private Function Viewer() As Control
        Return CType(Find(w, "Player1"), cPlayer.player)._viewer
    End Function

    Private Function Yellow(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim b As New Bitmap(Viewer.Width, Viewer.Height)
        w.Invoke(Sub() Viewer.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size)))
        Return b.GetPixel(x, y).ToArgb() = Color.Yellow.ToArgb()
    End Function

    <Fact>
    Public Sub AShotsSwingClipIsSavedAndPlayedAndItsDrawingStaysWithTheShot()
        If RunElsewhere() Then Return
        Start(True)
        LinkEngine()
        Try
            Dim trk As TrackBar = CType(Find(w, "trkPosition"), TrackBar), player As cPlayer.player = CType(Find(w, "Player1"), cPlayer.player)
            ' With no student, a shot's files are the first shot IDs' in TestShots.
            Dim shot As Func(Of Integer, String, String) = Function(id, ending) Folder & "/StudentFiles/TestShots/" & Format(Now, "yyMMdd_") & id & ending
            engine.StandardInput.WriteLine("220 12 2 3000 -600")
            ' The clip around the shot, PreRoll + ClipLength (1 + 1) seconds at 30 frames a second, is
            ' copied to the shot's file and played through.
            Assert.True(Until(20, Function() trk.Maximum = 59 AndAlso trk.Value = 59))
            Assert.Equal(shot(1, ".avi"), player.setPlayerFile.Replace("\", "/"))
            ' A line drawn on it is saved when the next shot tees off.
            Draw("picDrawLine", 40, 50, 140, 150)
            engine.StandardInput.WriteLine("150 18 -3 6500 400")
            Assert.True(Until(20, Function() File.Exists(shot(2, ".avi")) AndAlso trk.Value = 59))
            Assert.True(File.Exists(shot(1, "V.ann")))
            Assert.False(Yellow(90, 100))
            ' Back on shot 1, its clip and line; a circle drawn there stays with shot 1.
            Clicks("lDecrCurrentShot")
            Assert.Equal(shot(1, ".avi"), player.setPlayerFile.Replace("\", "/"))
            Assert.True(Yellow(90, 100))
            Draw("picDrawCircle", 200, 200, 260, 260)
            Clicks("lincrCurrentShot")
            Assert.False(Yellow(200, 230))
            Clicks("lDecrCurrentShot")
            Assert.True(Yellow(200, 230) AndAlso Yellow(90, 100))
            ' Live camera and replay in turn in front; replay to the end, at a quarter speed,
            ' paused, a step, the slider.
            Dim front As Func(Of String) = Function() player.Parent.Controls.Cast(Of Control)().First(Function(c) c Is player Or c.Name = "CVideo").Name
            Clicks("picLive")
            Assert.Equal("CVideo", Run(front))
            Clicks("picReplay", "picStop", "picPlay")
            Assert.Equal("Player1", Run(front))
            Assert.True(Until(5, Function() trk.Value = 59 AndAlso CInt(Find(w, "picPlay").Tag) = 0))
            Clicks("picStop", "picHalfSpeed")
            Thread.Sleep(1000)
            Clicks("picPlay")
            Dim paused As Integer = Run(Function() trk.Value)
            Assert.InRange(paused, 2, 12)
            Clicks("picStepForward")
            Assert.Equal(paused + 1, Run(Function() trk.Value))
            w.Invoke(Sub()
                         trk.Value = 30
                         GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(trk, {EventArgs.Empty})
                     End Sub)
            Clicks("picStepBackward")
            Assert.Equal(29, Run(Function() trk.Value))
        Finally
            StopEngine()
        End Try
    End Sub

    <Fact>
    Public Sub CameraOptionsWriteTheClipTimesAndStartOrReleaseTheCamera()
        If RunElsewhere() Then Return
        Dim ini As New VectorData.cFileIni()
        Dim key As Func(Of String, String, String) = Function(s, k) ini.GetIniKeyValue(Folder & "/VectorPro.ini", s, k, "")
        ' Clip times in the INI that are not above 0 give 2 and 1 seconds.
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "video", "PreRoll", "0")
        ini.WriteIniKeyValue(Folder & "/VectorPro.ini", "video", "ClipLength", "x")
        Start()
        Dim camera As cVideo.cVideo = CType(Find(w, "CVideo"), cVideo.cVideo)
        Assert.Equal("2 1", Run(Function() Find(w, "cmbPreRoll").Text & " " & Find(w, "cmbClipLength").Text))
        ' With no [Camera] Use yet, the panel offers the camera; OK asks for the device and starts it.
        ChooseCamera()
        Clicks("loptions")
        Assert.True(Run(Function() Find(w, "panOptions").Visible AndAlso CType(Find(w, "chkUsingVideo"), CheckBox).Checked))
        w.Invoke(Sub()
                     CType(Find(w, "cmbPreRoll"), ComboBox).SelectedIndex = 6
                     CType(Find(w, "cmbClipLength"), ComboBox).SelectedIndex = 2
                 End Sub)
        Clicks("butOkOptions")
        Assert.Equal("3.5 1.5 True", key("video", "PreRoll") & " " & key("video", "ClipLength") & " " & key("Camera", "Use"))
        Assert.Equal(5.0, camera.PreRoll + camera.ClipLength)
        Assert.True(Run(Function() camera.LiveVideoRunning AndAlso File.Exists(Folder & "/device.xml")))
        ' Unticked, OK releases the camera and forgets its device.
        Clicks("loptions", "chkUsingVideo", "butOkOptions")
        Assert.Equal("False", key("Camera", "Use"))
        Assert.False(Run(Function() camera.LiveVideoRunning OrElse File.Exists(Folder & "/device.xml")))
        Assert.True(Run(Function() Find(w, "lvideoPic").Visible))
    End Sub

    ''' <summary>A new student saved in frmUser, then shots from the engine; returns their grid rows.</summary>
    Private Function StudentShoots(ByVal ParamArray shots() As String) As Integer()
        w.Invoke(Sub()
                     Click(Find(w, "lGetUser"))
                     Dim u As Form = Application.OpenForms("frmUser")
                     Click(Find(u, "butNewUser"))
                     Find(u, "txtName").Text = "Pat Student"
                     Click(Find(u, "butOk"))
                     u.Close()
                 End Sub)
        LinkEngine()
        Array.ForEach(shots, AddressOf engine.StandardInput.WriteLine)
        Dim grid As C1FlexGrid = CType(Find(w, "grdShot"), C1FlexGrid)
        Dim rows As Func(Of Integer()) = Function() Enumerable.Range(1, grid.Rows.Count - 1).Where(Function(r) grid(r, "Shot") IsNot Nothing).ToArray()
        Assert.True(Until(30, Function() rows().Length = shots.Length))
        Return Run(rows)
    End Function

    ''' <summary>Clicks a report's picture (for reports 1 and 5 then writes the notes) and returns the preview's pages.</summary>
    Private Function Report(ByVal picture As String) As List(Of C1.C1PrintDocument.Page)
        Dim pages As List(Of C1.C1PrintDocument.Page) = Nothing
        WhenShown("frmPrint", Sub(p)
                                  pages = p.Controls.OfType(Of cReports.PagePreview)().Single().Document.Pages.ToList()
                                  p.Close()
                              End Sub)
        w.Invoke(Sub() Click(Find(Application.OpenForms("frmReports"), picture)))
        If picture = "picFittingReport" Or picture = "picLessonSummary" Then
            w.Invoke(Sub()
                         Dim c As Form = Application.OpenForms("frmComment")
                         Find(c, "txtComment").Text = "Keep the head still"
                         Click(Find(c, "butOk"))
                     End Sub)
        End If
        Return pages
    End Function

    <Fact>
    Public Sub ReportsOfTheStudentsShotsShowTheStudioTheStudentTheShotsAndTheField()
        If RunElsewhere() Then Return
        Dim company As New OleDb.OleDbCommand("INSERT INTO Company (CompanyName, Phone) VALUES ('Fairway Studio', '555-0100')", New OleDb.OleDbConnection("Data Source=" & Folder & "/v.mdb"))
        company.Connection.Open()
        company.ExecuteNonQuery()
        company.Connection.Close()
        Start()
        Try
            Dim rows() As Integer = StudentShoots("220 12 2 3000 -600", "150 18 -3 6500 400", "200 14 0 4000 200")
            Dim carries() As Double = Run(Function() rows.Select(Function(r) CDbl(CType(Find(w, "grdShot"), C1FlexGrid)(r, "Carry"))).ToArray())
            Dim anal As String = Run(Function() Format(CType(Find(w, "grdAnal"), C1FlexGrid)(1, 1), "0.0"))
            w.Invoke(Sub() CType(Find(w, "ts"), ToolStrip).Items("butReports").PerformClick())
            Dim texts As New List(Of String)
            Dim titles() As String = {"Fitting Report", "Shot Analysis Report", "Practice Range Report", "Shot Summary Report", "Lesson Summary", "Shot Report"}
            For Each r As String In {"picFittingReport", "picShotAnal", "picPracticeRange", "picShotSummary", "picLessonSummary", "picShotReport"}
                Dim pages As List(Of C1.C1PrintDocument.Page) = Report(r)
                Assert.Contains(titles(texts.Count), pages(0).Text)
                Assert.All(pages, Sub(p) Assert.Matches("(?s)For: Pat Student.*Fairway Studio", p.Text))
                texts.Add(String.Join(vbLf, pages.Select(Function(p) p.Text)))
                ' The field graph: a red dot for each shot, or for the club's average.
                Dim graph As Bitmap = pages.Last().Image
                If r = "picPracticeRange" Or r = "picShotSummary" Then Assert.True(Enumerable.Range(0, graph.Height \ 2).Any(Function(y) Enumerable.Range(0, graph.Width \ 2).Any(Function(x) graph.GetPixel(2 * x, 2 * y).ToArgb() = Color.Red.ToArgb())))
            Next
            ' The fitting, lesson and shot reports list every shot; the first two with the notes.
            For Each i As Integer In {0, 4, 5}
                Assert.True(carries.All(Function(c) texts(i).Contains(Format(c, "0.0"))), texts(i))
                Assert.Equal(i <> 5, texts(i).Contains("Notes:" & vbLf & " " & vbLf & "Keep the head still"))
            Next
            ' The analysis report's what-if table.
            Assert.Contains(anal, texts(1))
            ' The score card's best (no shot has a score: the first), longest and average carry; the
            ' summary's club average, no single shot.
            Assert.Contains("Long" & vbLf & "Average" & vbLf & "Carry" & vbLf & Format(carries(0), "0.0") & vbLf & Format(carries.Max(), "0.0") & vbLf & Format(carries.Average(), "0.0"), texts(2))
            Assert.Contains(Format(carries.Average(), "0.0"), texts(3))
            Assert.DoesNotContain(Format(carries(0), "0.0"), texts(3))
        Finally
            StopEngine()
        End Try
    End Sub

    <Fact>
    Public Sub TheShotsAreExportedToExcelAndToTabText()
        If RunElsewhere() Then Return
        Start()
        Try
            Dim rows() As Integer = StudentShoots("220 12 2 3000 -600", "150 18 -3 6500 400")
            ' Each file is then opened with the help viewer; where there is none, Mono says so.
            For Each p As String In {"picExcel", "picTab"}
                WhenShown("", Sub(m) m.Close())
                Clicks(p)
            Next
            ' The grid's header and rows: a workbook of its numbers, and tab text as the grid shows them.
            Dim grid As C1FlexGrid = CType(Find(w, "grdShot"), C1FlexGrid)
            Dim carry As Integer = Run(Function() grid.Cols("Carry").Index)
            Dim carries() As Double = Run(Function() rows.Select(Function(r) CDbl(grid(r, carry))).ToArray())
            Dim xls As String = File.ReadAllText(Folder & "/shot.xls")
            Dim txt() As String = File.ReadAllLines(Folder & "/shot.txt")
            Assert.Contains("<Worksheet ss:Name=""Sheet1""><Table>" & vbLf & "<Row><Cell><Data ss:Type=""String"">Item0</Data>", xls)
            Assert.Equal(Run(Function() grid.Rows.Count), txt.Length)
            Assert.StartsWith("Item0" & vbTab & "Club" & vbTab & "Shot" & vbTab, txt(0))
            For i As Integer = 0 To rows.Length - 1
                Assert.Contains("<Data ss:Type=""Number"">" & carries(i).ToString("R", Globalization.CultureInfo.InvariantCulture) & "</Data>", xls)
                Assert.Equal(Format(carries(i), "0.0"), txt(rows(i)).Split(CChar(vbTab))(carry))
            Next
        Finally
            StopEngine()
        End Try
    End Sub
End Class
