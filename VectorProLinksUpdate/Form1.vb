Imports System.Timers
Imports System.Threading
Public Class Form1

    Private RunSilent As Boolean = False
    Private ini As New cFileIni
    Private WithEvents tmr As New Timers.Timer
    Private WithEvents tmrcnt As New Timers.Timer
    Private vectorProINI As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Bratetec\VectorPro\VectorPro.ini"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Command() returns the whole argument text, so only exactly "/silent" turns on silent
        ' mode.
        If Command() = "/silent" Then
            RunSilent = True
            Me.Left = 0
            ' Moving the form far above the screen keeps it running but out of sight.
            Me.Top = -10000
        End If
        ' The update waits 4000 ms while the 200 ms timer adds a dot, about 20 dots in all. Both
        ' timers raise Elapsed on this form's thread: under Mono the labels can't be set from another.
        tmr.SynchronizingObject = Me
        tmrcnt.SynchronizingObject = Me
        tmr.Interval = 4000
        tmr.Enabled = True
        tmrcnt.Interval = 200
        tmrcnt.Enabled = True
    End Sub

    Private Sub tmr_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmr.Elapsed
        ' Both timers keep firing while enabled, so they are stopped first to run
        ' the update once and end the dots.
        tmr.Enabled = False
        tmrcnt.Enabled = False
        Try
            If Len(Dir("C:\Program Files\BrateTec\Vector Links\Vector Links.exe")) > 0 Then
                'update vectorPro
                ini.WriteIniKeyValue(vectorProINI, "Setup", "Serial", "True")
                ini.WriteIniKeyValue(vectorProINI, "Setup", "Port", "Com2")
                Label1.Text = "Update Complete"
                Label2.Visible = False
            Else
                Label1.Text = "Vector Links is not installed.  Update Failed, Please contact support."
                Label2.Visible = False
            End If
        Catch ex As Exception
            Label1.Text = "Update Failed, Please contact support."
            Label2.Visible = False
        End Try
        ' In silent mode the program exits after any outcome, so the result text is never seen.
        If RunSilent = True Then
            Application.Exit()
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CheckForIllegalCrossThreadCalls = False
        ' This is set in the constructor so it applies before the form is first shown.
        If Command() = "/silent" Then
            Me.ShowInTaskbar = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Application.Exit()
    End Sub

    Private Sub tmrcnt_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrcnt.Elapsed
        Label2.Text = Label2.Text & " ."
    End Sub
End Class
