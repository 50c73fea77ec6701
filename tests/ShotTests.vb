Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports Xunit

''' <summary>
''' Shots in the main window (J6-J10): received from the engine behind the licence check,
''' navigated, deleted, cleared, and the what-if analysis.
''' </summary>
Public Class ShotTests
    Private Shared Sub Pump(ByVal seconds As Double, Optional ByVal done As Func(Of Boolean) = Nothing)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < until AndAlso (done Is Nothing OrElse Not done())
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Form1 as the start creates it, past its start-up timer (with no engine installed).</summary>
    Private Shared Function MainWindow() As VectorPro.Form1
        If Directory.Exists("/Bratetec/vpProcess") Then Directory.Delete("/Bratetec/vpProcess", True)
        Dim f As New VectorPro.Form1()
        f.Show()
        Pump(8)
        Return f
    End Function

    ''' <summary>
    ''' Behind the licence check, as Engine_Start goes on after it: the memory mapped and the engine
    ''' stand-in run from its folder with these shots, until the window has taken those with a ball.
    ''' </summary>
    Private Shared Sub Shoot(ByVal f As VectorPro.Form1, ByVal ParamArray shots() As String)
        f.vd.StartFileMapping(5414900)
        Dim folder As String = "/Bratetec/vpProcess/"
        Directory.CreateDirectory(folder)
        For Each name As String In New String() {"vpProcess.exe", "vpProcess.exe.config", "libkernel32.so", "libuser32.so"}
            File.Copy(AppDomain.CurrentDomain.BaseDirectory & name, folder & name, True)
        Next
        Dim start As New ProcessStartInfo("mono", folder & "vpProcess.exe") With {.UseShellExecute = False, .WorkingDirectory = folder, .RedirectStandardInput = True}
        Dim engine As Process = Process.Start(start)
        engine.StandardInput.Write(String.Join(vbLf, shots) & vbLf)
        engine.StandardInput.Close()
        Dim count As String = CStr(f.CurrentShortNbr + shots.Count(Function(s) Val(s) > 0))
        Pump(10 + 5 * shots.Length, Function() Find(f, "lShotMaxCnt").Text = count)
        f.vd.Engine_ShutDown()
        If Not engine.WaitForExit(5000) Then engine.Kill()
    End Sub

    ''' <summary>The anonymous shots in the database, each as its columns joined by "|".</summary>
    Private Shared Function Saved(ByVal columns As String) As List(Of String)
        Dim c As New OleDb.OleDbCommand("SELECT " & columns & " FROM tShotData WHERE fk_tCustomer = -1 ORDER BY ID", New OleDb.OleDbConnection("Data Source=" & Folder & "/v.mdb"))
        c.Connection.Open()
        Dim r As OleDb.OleDbDataReader = c.ExecuteReader(CommandBehavior.Default)
        Dim rows As New List(Of String)
        While r.Read()
            rows.Add(String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) r(i).ToString())))
        End While
        c.Connection.Close()
        Return rows
    End Function

    Private Shared Function Yellow(ByVal p As cProfile.profile) As Integer
        Dim b As Bitmap = CType(p.picSide.Image, Bitmap), n As Integer = 0
        For x As Integer = 0 To b.Width - 1
            For y As Integer = 0 To b.Height - 1
                If b.GetPixel(x, y).ToArgb() = Color.Yellow.ToArgb() Then n += 1
            Next
        Next
        Return n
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
        Dim f As VectorPro.Form1 = MainWindow()
        ' With no student the shots are anonymous; one where no ball was seen is not counted.
        Shoot(f, "220 12 2 3000 -600", "0 0 0 0 0", "150 18 -3 6500 400")
        Dim rows As List(Of String) = Saved("ID, Shot_Nbr, Ball_Speed, Launch, Back_Spin, Side_Spin, Side_Angle, BallFile")
        Assert.Equal(2, rows.Count)
        Dim id As String = rows(1).Split("|"c)(0), ballFile As String = rows(1).Split("|"c)(7)
        Assert.Equal(id & "|2|150|18|6500|400|-3.0|" & ballFile, rows(1))
        Assert.EndsWith("_" & id & ".bmp", ballFile)
        ' The readouts and gauges show the last shot: 150 ft/s in the INI's MPH; side spin and side
        ' angle as size and direction.
        Dim shown = {"lBallSpeed", "lLaunch", "lBackSpin", "lSideSpin", "lSideSpinTxt", "lsideAngle", "lSideAngleTxt"}.Select(Function(n) Find(f, n).Text)
        Assert.Equal({"102.3", "18.0°", "6500", "400", "Hook", "3°", "Pull"}, shown)
        Assert.Equal(106 + 47, CObj(Find(f, "RImage4")).Rotation)
        Assert.Equal(137 + 9, CObj(Find(f, "RImage5")).Rotation)
        Assert.Equal("-3.0 Pull", Find(Find(f, "vImpact1"), "lBallPath").Text)
        ' The grid: the average row (with the carries' sample deviation) above the two shots.
        Dim grid As C1FlexGrid = Find(f, "grdShot")
        Assert.Equal({Nothing, 1, 2}, {grid.GetData(1, "Shot"), grid.GetData(2, "Shot"), grid.GetData(3, "Shot")})
        Dim carry1 As Double = grid.GetData(2, "Carry"), carry2 As Double = grid.GetData(3, "Carry")
        Assert.Equal(carry2, Val(Find(f, "lCarryDistance").Text), 1)
        Assert.Equal((150 + 150 * 3600 / 5280) / 2, grid.GetData(1, "BallSpeed"), 6)
        Assert.Equal(Math.Abs(carry1 - carry2) / Math.Sqrt(2), grid.GetData(1, "CarryStd"), 6)
        ' The practice range and the ball flight plotted; the engine's images copied for the shot.
        Assert.StartsWith("Distance to Pin:", Find(Find(f, "cp"), "lPracticeInfo").Text)
        Assert.True(Yellow(Find(f, "ProfileInstruction")) > 0)
        Dim student As String = f.StudentPath.Replace("\", "/") & "/"
        Assert.True(File.Exists(student & ballFile) And File.Exists(student & ballFile.Replace(".", "pv.")))
    End Sub

    <Fact>
    Public Sub TheArrowsAndAGridRowShowTheirShot()
        If RunElsewhere() Then Return
        Dim f As VectorPro.Form1 = MainWindow()
        Shoot(f, "220 12 2 3000 -600", "150 18 -3 6500 400")
        Dim grid As C1FlexGrid = Find(f, "grdShot")
        Dim readouts As Func(Of String) = Function() String.Join(" ", {"lShotCnt", "lBallSpeed", "lLaunch", "lSideSpin", "lsideAngle", "lSideAngleTxt"}.Select(Function(n) Find(f, n).Text)) & " " & Find(Find(f, "vImpact1"), "lBallPath").Text & " " & grid.RowSel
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
End Class
