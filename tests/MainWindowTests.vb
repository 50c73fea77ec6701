Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports Xunit

Public Class MainWindowTests
    <Fact>
    Public Sub TheStartShowsTheMainWindowWithItsPanelsTheStudentToSelectTheGridAndTheIniUnits()
        If RunElsewhere() Then Return
        ' Written before the start so that Load reads KPH from the INI, which lSpeed shows further
        ' down.
        Call New VectorData.cFileIni().WriteIniKeyValue(Folder & "/VectorPro.ini", "Setup", "SpeedDisplay", "KPH")
        Dim program As Thread = Nothing
        ' StartProgram hands back the form named "Form1" and sets program to the thread that runs
        ' it.
        Dim window As Form = StartProgram("VectorPro.exe", New String() {}, program, "Form1")
        Assert.Equal("VectorPro.Form1", window.GetType().FullName)
        ' Load has run by the time the form shows; past the start-up timer, the connection timer
        ' finds no engine, and the window lives on.
        Dim connected As ToolStripItem = CType(Find(window, "ts"), ToolStrip).Items("lvpConnected")
        ' Polls for up to 30 seconds; an empty tooltip means the connection timer has not run yet.
        Assert.True(SpinWait.SpinUntil(Function() connected.ToolTipText <> "", 30000))
        Assert.Equal("VectorPro Not Connected!", connected.ToolTipText)
        Assert.True(program.IsAlive)
        Assert.True(Find(window, "panInstruction").Visible)
        Assert.Equal("Select Student ...", Find(window, "lCustName").Text)
        Assert.Equal("KPH", Find(window, "lSpeed").Text)
        Dim grid As C1FlexGrid = Find(window, "grdShot")
        ' No shots yet, so only the header row; column 26 is the last of the 27.
        Assert.Equal(27, grid.Cols.Count)
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("Ball Speed", grid.GetData(0, "BallSpeed"))
        Assert.Equal("Total Offline", grid.GetData(0, 26))
        ' Close has to run on the form's own thread, hence Invoke; Join then waits for the program
        ' thread to end.
        window.Invoke(New MethodInvoker(AddressOf window.Close))
        Assert.True(program.Join(20000))
    End Sub
End Class
