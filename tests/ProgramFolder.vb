Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test inside the program's folder, as the start command lays it out. The code finds its
''' files through Application.StartupPath, the folder of the running executable, so a test that
''' begins with RunElsewhere is run again by a child process started from that folder.
''' </summary>
Public Module ProgramFolder
    Public ReadOnly Folder As String = "/Bratetec/VectorPro"
    Public Const EngineFolder As String = "/Bratetec/vpProcess/"
    Private Declare Function CreateFileMapping Lib "kernel32" Alias "CreateFileMappingA" (ByVal hFile As IntPtr, ByVal lpAttributes As IntPtr, ByVal flProtect As Integer, ByVal sizeHigh As Integer, ByVal sizeLow As Integer, ByVal lpName As String) As IntPtr
    Private Declare Function MapViewOfFile Lib "kernel32" (ByVal hMapping As IntPtr, ByVal access As UInteger, ByVal offHigh As UInteger, ByVal offLow As UInteger, ByVal bytes As UInteger) As IntPtr

    ''' <summary>
    ''' In the test runner: lays the program out, runs the calling test in the child process, fails
    ''' with its output if it failed, and returns True. In the child: returns False.
    ''' </summary>
    Public Function RunElsewhere() As Boolean
        If Application.StartupPath = Folder Then Return False
        ' Keeps this process connected to the X server while children come and go: Xvfb resets
        ' when its last client leaves, and a client that connects meanwhile fails.
        Dim screenSize As Size = Screen.PrimaryScreen.Bounds.Size
        Dim test As MethodBase = New StackFrame(1).GetMethod()
        Dim repo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        Run("bash", """" & repo & "/layout.sh"" """ & AppDomain.CurrentDomain.BaseDirectory & """", repo)
        Run("mono", "--debug " & Path.GetFileName(Assembly.GetExecutingAssembly().Location) & " " & test.DeclaringType.FullName & " " & test.Name, Folder)
        Return True
    End Function

    Private Sub Run(ByVal program As String, ByVal args As String, ByVal dir As String)
        Dim start As New ProcessStartInfo(program, args)
        start.WorkingDirectory = dir
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        start.EnvironmentVariables("LD_PRELOAD") = Folder & "/libwinpath.so"
        Dim p As Process = Process.Start(start)
        Dim errors = p.StandardError.ReadToEndAsync()
        Dim output As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Xunit.Assert.True(p.ExitCode = 0, program & " " & args & " failed:" & vbLf & output & errors.Result)
    End Sub

    ''' <summary>
    ''' Starts a program's own entry point on a thread of this process, and returns its main form
    ''' once it is shown.
    ''' </summary>
    Public Function StartProgram(ByVal exe As String, ByVal args() As String, ByRef program As Thread, Optional ByVal formName As String = Nothing) As Form
        Dim main As MethodInfo = Assembly.LoadFrom(Folder & "/" & exe).EntryPoint
        program = New Thread(Sub() main.Invoke(Nothing, New Object() {args}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Return WaitForForm(formName)
    End Function

    ''' <summary>The first shown form named formName (any, if Nothing), waited for up to 20 s.</summary>
    Public Function WaitForForm(Optional ByVal formName As String = Nothing) As Form
        For i As Integer = 1 To 400
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If f.Visible AndAlso (formName Is Nothing OrElse f.Name = formName) Then Return f
            Next
            Thread.Sleep(50)
        Next
        Throw New TimeoutException("no form " & formName & " shown")
    End Function

    ''' <summary>
    ''' Runs action on the form named formName once it shows, on that form's thread: for a modal
    ''' dialog that the test's click opens, which holds the click until it closes.
    ''' </summary>
    Public Sub WhenShown(ByVal formName As String, ByVal action As Action(Of Form))
        Dim waiter As New Thread(Sub()
                                     Dim f As Form = WaitForForm(formName)
                                     f.BeginInvoke(action, f)
                                 End Sub)
        waiter.IsBackground = True
        waiter.Start()
    End Sub

    ''' <summary>The control named name on window, at any depth.</summary>
    Public Function Find(ByVal window As Control, ByVal name As String) As Control
        Return window.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Runs what a user's click on the control runs (its Click handlers).</summary>
    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Lets messages and timers run until done, for up to the given seconds.</summary>
    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return done()
    End Function

    ''' <summary>
    ''' The engine stand-in installed in its folder and started there, taking shots on its standard
    ''' input: what Engine_Start starts after the licence check (the caller maps the memory).
    ''' </summary>
    Public Function RunEngine() As Process
        Directory.CreateDirectory(EngineFolder)
        For Each name As String In New String() {"vpProcess.exe", "vpProcess.exe.config", "libkernel32.so", "libuser32.so"}
            File.Copy(AppDomain.CurrentDomain.BaseDirectory & name, EngineFolder & name, True)
        Next
        Return Process.Start(New ProcessStartInfo("mono", EngineFolder & "vpProcess.exe") With {.UseShellExecute = False, .WorkingDirectory = EngineFolder, .RedirectStandardInput = True})
    End Function

    ''' <summary>
    ''' Form1 as the start makes it, on this thread, past its start-up timer (which sets the
    ''' connection indicator, and would meet the licence check with the engine installed).
    ''' </summary>
    Public Function MainWindow() As VectorPro.Form1
        Dim f As New VectorPro.Form1()
        f.Show()
        Xunit.Assert.True(Pump(Function() CType(Find(f, "ts"), ToolStrip).Items("lvpConnected").ToolTipText <> ""))
        Return f
    End Function

    ''' <summary>The rows of a query on the program's database, columns joined by "|", rows by ";".</summary>
    Public Function Query(ByVal sql As String) As String
        Return String.Join(";", Rows(Folder & "/v.mdb", sql))
    End Function

    ''' <summary>Each row of a query on the database file, its columns joined by "|".</summary>
    Public Function Rows(ByVal file As String, ByVal sql As String) As String()
        Dim command As New OleDb.OleDbCommand(sql, New OleDb.OleDbConnection("Data Source=" & file))
        command.Connection.Open()
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader(CommandBehavior.Default)
        Dim found As New List(Of String)
        While reader.Read()
            found.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i).ToString())))
        End While
        command.Connection.Close()
        Return found.ToArray()
    End Function

    ''' <summary>The engine's shared memory "VectorProIF" as the engine maps it: the command fields at 0, its own from 144.</summary>
    Public Function EngineMemory() As IntPtr
        Return MapViewOfFile(CreateFileMapping(New IntPtr(-1), IntPtr.Zero, 4, 0, 5414900, "VectorProIF"), 2, 0, 0, 0)
    End Function

    ''' <summary>The child process: runs the test named by its arguments.</summary>
    Public Sub Main(ByVal args() As String)
        Dim t As Type = Assembly.GetExecutingAssembly().GetType(args(0))
        Try
            t.GetMethod(args(1)).Invoke(Activator.CreateInstance(t), Nothing)
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException.ToString())
            Environment.Exit(1)
        End Try
        Environment.Exit(0)
    End Sub
End Module
