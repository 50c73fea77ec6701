Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit

Public Class SmallProgramsTests
    ''' <summary>
    ''' Runs a program under mono from the program's folder and waits up to a minute, killing it if
    ''' it is still running; the test fails unless it had exited, and the exit code is returned.
    ''' </summary>
    Private Shared Function RunProgram(ByVal commandLine As String) As Integer
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", commandLine) With {.WorkingDirectory = Folder, .UseShellExecute = False})
        If Not p.WaitForExit(60000) Then p.Kill()
        Assert.True(p.HasExited, commandLine & " did not end by itself")
        Return p.ExitCode
    End Function

    <Fact>
    Public Sub LinksUpdateWritesTheSerialKeysOnlyWhereVectorLinksIsInstalled()
        If RunElsewhere() Then Return
        Dim ini As New VectorData.cFileIni()
        Dim vectorProIni As String = Folder & "/VectorPro.ini"
        ' Shown, without Vector Links: the failure text once the update has run.
        Dim program As Thread = Nothing
        ' StartProgram hands back the program's main window and sets program to the thread running
        ' it, which is joined once the window is closed.
        Dim window As Form = StartProgram("VectorProLinksUpdate.exe", New String() {}, program)
        Dim label As Label = window.Controls.Find("Label1", True)(0)
        ' Polls the label every 50 ms for about 10 seconds, because the failure text only appears
        ' once the update has run.
        For i As Integer = 1 To 200
            If label.Text.StartsWith("Vector Links is not installed") Then Exit For
            Thread.Sleep(50)
        Next
        Assert.Equal("Vector Links is not installed.  Update Failed, Please contact support.", label.Text)
        ' The window belongs to the program's thread, so it is closed through Invoke; that thread
        ' must then end within 10 seconds.
        window.Invoke(New MethodInvoker(AddressOf window.Close))
        Assert.True(program.Join(10000))
        ' The failed update must not have set the Serial key to "True".
        Assert.NotEqual("True", ini.GetIniKeyValue(vectorProIni, "Setup", "Serial"))
        ' Silent: it ends by itself, and writes the keys only where Vector Links is installed.
        Assert.Equal(0, RunProgram("VectorProLinksUpdate.exe /silent"))
        Assert.NotEqual("True", ini.GetIniKeyValue(vectorProIni, "Setup", "Serial"))
        ' The Windows install path is recreated literally inside the program's folder, so the next
        ' silent run finds a Vector Links executable.
        Directory.CreateDirectory(Folder & "/C:/Program Files/BrateTec/Vector Links")
        File.WriteAllText(Folder & "/C:/Program Files/BrateTec/Vector Links/Vector Links.exe", "")
        Assert.Equal(0, RunProgram("VectorProLinksUpdate.exe /silent"))
        Assert.Equal("True", ini.GetIniKeyValue(vectorProIni, "Setup", "Serial"))
        Assert.Equal("Com2", ini.GetIniKeyValue(vectorProIni, "Setup", "PORT"))
    End Sub

    <Fact>
    Public Sub TheWizardShowsItsWindowUntilItIsClosed()
        If RunElsewhere() Then Return
        Dim program As Thread = Nothing
        Dim window As Form = StartProgram("vpWizard.exe", New String() {"12345"}, program)
        Assert.Equal("Form3", window.Name)
        Assert.True(program.IsAlive)
        window.Invoke(New MethodInvoker(AddressOf window.Close))
        Assert.True(program.Join(10000))
    End Sub

    <Fact>
    Public Sub TheCaptionTestWindowRunsItsButtonOverTheParentsCaptions()
        If RunElsewhere() Then Return
        Dim program As Thread = Nothing
        Dim window As Form = StartProgram("SetJ.exe", New String() {}, program)
        Dim test As Button = window.Controls.Find("Button2", True)(0)
        Assert.Equal("butTest", test.Text)
        ' The click is also run through Invoke on the program's thread, and the program must still
        ' be alive afterwards.
        window.Invoke(New MethodInvoker(AddressOf test.PerformClick))
        Assert.True(program.IsAlive)
        window.Invoke(New MethodInvoker(AddressOf window.Close))
        Assert.True(program.Join(10000))
    End Sub
End Class
