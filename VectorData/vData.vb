' Wraps a ball-tracking camera engine, which runs as a separate process, for COM clients. It
' starts and watches that process, sends it commands, reads shot data from shared memory through
' vMem, and computes ball flight through native asFlight.dll calls. When vMem reports a finished
' analysis, the handler checks the shot against minimums from an INI file, can write a serial
' packet, flies the ball with the stored weather, and caches carry, total, roll and the trajectory
' for the formatting properties. Engine start and file mapping depend on ChkSecurity setting
' SecurityPassed, so the Company_* properties must be set first. Most properties format cached
' values and show the last accepted shot until the next one completes.
Imports System.Drawing
Imports System.Globalization
Imports System.IO.Ports
Imports System.Net
Imports System.Threading
Imports System.Windows.Forms
Imports SetJ


''' <summary>
''' Set Company_Name and Company_License_Key, and Company_Application_Name for entries that need it,
''' before calling Engine_Start, SetProcessInfo or InitVectorDataView. Each of those runs
''' ChkSecurity and does nothing further unless the check passes.
''' </summary>
<ComClass(vData.ClassId, vData.InterfaceId, vData.EventsId)> Public Class vData

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "51EB1C5F-9C95-4069-BB79-6EB242AB54B0"
    Public Const InterfaceId As String = "4337E1C2-849F-4cf3-8B45-AA39A2D66BFB"
    Public Const EventsId As String = "D6688E17-1961-4ab1-91B6-5870B21C479B"

#End Region

    '******Global Constants vbpro.ini File*******************************
    '************************************************************************
    Private WithEvents vMem As New VectorProLink ' Vector Processing Class

    'Variables for Flight Viewer
    Private CarryYds As Double
    Private CarryOffLineYds As Double
    Private TotalYds As Double
    Private TotalOffLineYds As Double
    Private MaxAlt As Double
    Private RollYds As Double
    Private FlightTimeBall As Double
    ''' <summary>
    ''' Size handed to StartFileMapping on every engine start and in InitVectorDataView.
    ''' </summary>
    Private MemoryMapFileSize As Integer = 5414900
    ''' <summary>
    ''' Trajectory of the last accepted shot: rows are points, and columns 0 to 2 are down-range,
    ''' off-line and altitude in whole feet. It is re-dimensioned, and so cleared, before each
    ''' refill.
    ''' </summary>
    Private FlightDataCurrent(200, 3) As Double
    ''' <summary>
    ''' A shot must exceed both thresholds to be flown; otherwise it is reported as terminated. New
    ''' loads them from the INI, and a missing key gives 0, since Val of an empty string is 0.
    ''' </summary>
    Private MinBallSpeedFPS As Double = 0
    Private MinLaunchAngle As Double = 0
    'INI Reader
    Private INIReader As New cFileIni
    Private INIFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
    ''' <summary>
    ''' Handedness is written to and read from this INI. MinBallSpeed and MinLaunchAngle come from
    ''' vectorProINI.
    ''' </summary>
    Private vectorINI As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Bratetec\vpProcess\vpProcess.ini"
    Private vectorProINI As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Bratetec\VectorPro\VectorPro.ini"

    Const PicVectorBMP As String = "\picVector.bmp"
    'File names desktop screen shots
    Const PicVectorOVRLayBMP As String = "picVectorOverlay.bmp"


    'global flags
    Private cFlag As Boolean = True


    '*************COM Port Paramers
    Private SendCOM As Boolean = False
    ''' <summary>
    ''' Port used by SendDataComPort; the SetCOMPort setter stores it in upper case.
    ''' </summary>
    Private COMPort As String = "COM111"
    Private sp As SerialPort

    ''' <summary>
    ''' One license entry. ExpDate is kept as text and converted when dates are compared.
    ''' RequireApplicationName makes ChkSecurity also require a running process named
    ''' CompanyApplicationName.
    ''' </summary>
    Private Structure sSecurity
        Dim CompanyName As String
        Dim CompanyApplicationName As String
        Dim LicenseKey As String
        Dim ExpDate As String
        Dim RequireApplicationName As Boolean
    End Structure
    ''' <summary>
    ''' Credentials the client supplies through the Company_* properties.
    ''' </summary>
    Private Security As sSecurity
    ''' <summary>
    ''' Built-in license table with indices 0 to 14, all filled in New.
    ''' </summary>
    Private CurrentSec(14) As sSecurity

    'Monitor Requested Process down
    Private ProcObj As New Process


    'Security Violation
    Private SecurityPassed As Boolean = False
    'Camera settings weather and setup
    Private AltitudeFT As Double = 0
    ''' <summary>
    ''' Weather that FlyBall pushes to the flight library through asSetWeather on every shot. These
    ''' defaults apply until SetWeather is called.
    ''' </summary>
    Private TemperatureF As Double = 70
    Private HumidityPercent As Double = 50
    Private BarometerINHG As Double = 29.92
    Private WindSpeedMPH As Double = 0
    Private WindDirectionDegree As Double = 0
    Private Const HWND_BROADCAST As Integer = &HFFFF
    ''' <summary>
    ''' Only the exact value Japanese switches the warning texts and the engine window text. Any
    ''' other value uses English.
    ''' </summary>
    Private currLanguage As String = "English"
    ''' <summary>
    ''' The first SecurityDateChk call clears this, so the expiry message box appears at most once
    ''' per instance.
    ''' </summary>
    Private LicenseMsgShow As Boolean = True
    Enum Ball_Types
        Regular = 0
        Baseball = 1
        Range = 2

    End Enum
    Enum Hand
        Right_Hand = 0
        Left_Hand = 1
    End Enum

    'analysis Variables
    Private Club_Mass As Double = 200
    Private Club_Loft As Double = 10

    ''' <summary>
    ''' While enabled, this timer re-enters Engine_Start every 6000 ms and restarts the engine if
    ''' its process has exited. No SynchronizingObject is set, so Elapsed runs on a thread-pool
    ''' thread, not the UI thread.
    ''' </summary>
    Private WithEvents TmrEngine As New System.Timers.Timer(6000)
    ''' <summary>
    ''' msg carries a vpStatus code as a Double. TwoClick is passed through from vMem unchanged.
    ''' </summary>
    Public Delegate Sub StatusUpdateEventHandler(ByVal msg As Double, ByVal TwoClick As Boolean)
    Public Event StatusUpdate As StatusUpdateEventHandler
    Private iHttpSessionID As Integer = 0
    ''' <summary>
    ''' Main window of the engine process. SendMessage, SetParent, MoveWindow, ShowWindow and the
    ''' Japanese text setup all target it.
    ''' </summary>
    Private vp_Hwnd As IntPtr = 0
    ''' <summary>
    ''' Last valid trajectory row found by GetFlightArray. It stays 0 when no zero down-range point
    ''' appears after row 3.
    ''' </summary>
    Private FlightArrayMax As Integer = 0

    'Begin Vector Data Public Declarations
    Friend RightHandSelected As Boolean = True
    ''' <summary>
    ''' GetClubInformation fills these by reference through asGetShotAnalysis, together with LE,
    ''' EffectiveLoft, AttackAngle, Club_FaceAngle and SwingPath. The Club* properties and Score
    ''' only format them.
    ''' </summary>
    Private PTI As Double = 0.0     '   Performance Target Index
    Private LE As Double = 0.0      '   Launch Efficiency
    Private ClubSpeed_FPS As Double = 0
    Private EffectiveLoft As Double = 0
    Private AttackAngle As Double = 0 '< 0 is down swing
    Private SwingPath As Double = 0
    Private Club_FaceAngle As Double = 0
    Private HAG As Double = 0
    Private Ball_Type As Integer = 0
    ''' <summary>
    ''' Named mutex that New creates while requesting initial ownership for the constructing thread.
    ''' Keeping it in a field keeps the object referenced for the life of this instance.
    ''' </summary>
    Private VectorDataReady As Mutex
    ''' <summary>
    ''' Copies the native trajectory of the last FlyBall into FlightArray and truncates each value
    ''' with Int, which rounds down, so -3.7 becomes -4. The down-range call sets the row count, and
    ''' the other two columns are read with the same limit. The caller's array needs at least
    ''' numPoints+1 rows and 3 columns. Example: if row 57 is the first row after row 3 with a
    ''' down-range of 0, rows 0 to 57 are written and FlightArrayMax becomes 56.
    ''' </summary>
    Public Sub GetFlightArray(ByRef FlightArray(,) As Double)
        ' get data from analysis dll CV[0,*], OL[1,*] and ALT[2,*] fill array bad
        '   point will have zeros for all columns (drop all bad points)
        '   Return number of points in FlightArray
        Dim tArr(200) As Double
        Dim pArr(200) As Double
        Dim altArr(200) As Double
        Dim numPoints As Integer ' number of points
        ' Reset first, so a trajectory with no zero point reports 0 rather than the previous
        ' shot's count.
        FlightArrayMax = 0
        numPoints = vData.asGetTrajectoryDRFt(tArr, 200)        '   Carry column data
        vData.asGetTrajectoryOLFt(pArr, 200)                    '   OffLine column
        vData.asGetTrajectoryAltFt(altArr, 200)                 '   Altitude column

        For i As Integer = 0 To numPoints
            FlightArray(i, 1) = Int(pArr(i))
            FlightArray(i, 0) = Int(tArr(i))
            FlightArray(i, 2) = Int(altArr(i)) ' Altitude Column Data
            ' stop storing if we have reached a zero point
            If FlightArray(i, 0) = 0 And i > 3 Then
                FlightArrayMax = i - 1
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Meaningful only after GetFlightArray. The status handler refreshes it after each accepted
    ''' shot.
    ''' </summary>
    Public ReadOnly Property FlightArrayMaxPoint() As Integer
        Get
            Return FlightArrayMax

        End Get
    End Property

    Private Declare Function asFlight Lib "asFlight.dll" (ByVal v As Double, ByVal a As Double, ByVal b As Double, ByVal s As Double, ByVal sa As Double) As Integer
    '   Ball flight function using BallSpeed [FPS] and LaunchAngle [degs]
    '       Returns value <0 at failure, trajectory is returned in asGetTrajectoryDR column 0 and asGetTrajectoryOL column 1

    Private Declare Function asSaveFlight Lib "asFlight.dll" (ByVal fname As String) As Boolean
    '   Saves trajectory data into a CSV file
    Private Declare Function asGetVersion Lib "asFlight.dll" () As String
    '   Get Version as MAJOR.MINOR.FIX

    Private Declare Function asGetFlightFt Lib "asFlight.dll" (ByRef cdr As Double, ByRef col As Double, ByRef tdr As Double, ByRef tol As Double, ByRef roll As Double, ByRef alt As Double, ByRef t As Double) As Boolean
    '   Get Flight[Roll, CarryDR, CarryOL, MaxAlt, Time, ImpactAngle] Data in FEET
    '       Returns true if data was valid
    Private Declare Function asGetFlightYd Lib "asFlight.dll" (ByRef cdr As Double, ByRef col As Double, ByRef tdr As Double, ByRef tol As Double, ByRef roll As Double, ByRef alt As Double, ByRef t As Double) As Boolean
    '   Get Flight[Roll, CarryDR, CarryOL, MaxAlt, Time, ImpactAngle] Data in Yards
    '       Returns true if data was valid

    Private Declare Function asGetWeather Lib "asFlight.dll" (ByRef a As Double, ByRef t As Double, ByRef h As Double, ByRef b As Double, ByRef s As Double, ByRef d As Double) As Boolean
    '   Get Weather(alt,temp,hum,baro,windspeed,winddir), returns true if data is valid
    '       Return Valid Data Flag
    Private Declare Function asSetWeather Lib "asFlight.dll" (ByVal a As Double, ByVal t As Double, ByVal h As Double, ByVal b As Double, ByVal s As Double, ByVal d As Double) As Boolean
    '   Set Weather[alt,temp,hum,baro,windspeed,winddir]
    '       Return Valid Data Flag

    Private Declare Function asGetTrajectoryDRFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
    '   Return trajectory in Feet Down Range, number of points
    '       Returns: Number of points returned
    Private Declare Function asGetTrajectoryOLFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
    '   Return trajectory in Feet Off Line, number of points
    '       Returns: Number of points returned
    Private Declare Function asGetTrajectoryAltFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
    '   Return trajectory in Feet Altitude, number of points
    '       Returns: Number of points returned

    Private Declare Function asUpdateParameters Lib "asFlight.dll" () As Integer
    '   Force Flight parameters to be updated
    '       Returns <0 at failure

    Private Declare Function asGetClub Lib "asFlight.dll" (ByRef cm As Double, ByRef cl As Double) As Boolean
    '   Get Club[mass,loft]
    Private Declare Function asSetClub Lib "asFlight.dll" (ByVal cm As Double, ByVal cl As Double) As Boolean
    '   Set Club[mass,loft]

    Private Declare Function asGetImpactAngle Lib "asFlight.dll" () As Double
    '   Get Impact Angle of Flight
    '       Returns: Impact angle of flight

    ' Note that parameters are FT, FPS, DEGs
    Private Declare Function asGetShotAnalysis Lib "asFlight.dll" (ByRef v As Double, ByRef a As Double, ByRef b As Double, _
                             ByRef s As Double, ByRef sa As Double, ByRef cv As Double, ByRef pti As Double, ByRef le As Double, _
                             ByRef EffectiveLoft As Double, ByRef AngleOfAttack As Double, _
                             ByRef AngleOfFace As Double, ByRef AngleOfPath As Double) As Integer
    ' Retrieve various values from the Analysis function
    Public Declare Function ShowWindow Lib "user32" _
               (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    ''' <summary>
    ''' Embeds the engine window in a client container. Passing 0 as the new parent, as
    ''' Engine_ShowAdvance does, returns the window to the desktop.
    ''' </summary>
    Private Declare Function SetParent Lib "user32" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    Private Declare Function MoveWindow Lib "user32" (ByVal hwnd As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Integer
    ''' <summary>
    ''' VectorProAction calls this with vMem.vpMsgId to tell the engine that a command is waiting in
    ''' shared memory.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal s As Integer) As Integer
    Public Const WM_SETTEXT As Int32 = &HC

    ''' <summary>
    ''' ANSI variant used with WM_SETTEXT to set the engine window title.
    ''' </summary>
    Public Declare Function SendMessageStr Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer

    Public Property HttpSessionID() As Integer
        Get
            Return iHttpSessionID
        End Get
        Set(ByVal Value As Integer)
            iHttpSessionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets a client supply the engine window handle, for example before SetProcessInfo. The value
    ''' is converted to and from IntPtr through Integer.
    ''' </summary>
    Public Property vpHwnd() As Integer
        Get
            Return CInt(vp_Hwnd)
        End Get
        Set(ByVal Value As Integer)
            vp_Hwnd = CType(Value, IntPtr)
        End Set
    End Property

    ''' <summary>
    ''' A malformed URL or an unsupported scheme makes WebRequest.Create throw. The error is shown
    ''' in a message box and not passed on to the caller.
    ''' </summary>
    Public Sub PostData(ByVal URL As String)
        Try
            Dim WebReq As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly, "Web Request Error:")
        End Try
    End Sub

    ''' <summary>
    ''' Asks the first process named vpprocess, in any letter case, to close through its main
    ''' window. CloseMainWindow only posts a close request, so the process may keep running. Nothing
    ''' happens when no such process exists.
    ''' </summary>
    Private Sub KillvpProcess()

        Dim ProcessExist As Boolean = False
        Dim i As Integer = 0
        'request all process
        Dim procs As Process() = Process.GetProcesses

        For i = 0 To UBound(procs)
            If "vpprocess" = LCase(procs(i).ProcessName) Then
                ProcessExist = True
                Exit For
            End If
        Next

        If ProcessExist = True Then
            procs(i).CloseMainWindow()
        End If


    End Sub

    ''' <summary>
    ''' Sets SecurityPassed from the client's Security values and the CurrentSec table. The company
    ''' lookup is an exact, case-sensitive match, and with no match SecurityPassed keeps its
    ''' previous value. An entry that requires an application name also needs a running process
    ''' whose name equals that name, or that name plus .vshost, ignoring case. Without such a
    ''' process the check fails and the watchdog timer stops. Otherwise the key must match and the
    ''' expiry date must not have passed.
    ''' </summary>
    Private Sub ChkSecurity()
        Dim ProcessExist As Boolean = False
        Dim i, k, j As Integer
        'request all process
        Dim procs As Process() = Process.GetProcesses
        'search for current company name
        Dim CompanyNameExists As Boolean = False

        ' After Exit For, j indexes the matched entry. Without a match, j ends one past the table
        ' and is not used.
        For j = 0 To UBound(CurrentSec)
            If Security.CompanyName = CurrentSec(j).CompanyName Then
                CompanyNameExists = True
                Exit For
            End If
        Next


        If CompanyNameExists Then
            ' Application-bound entry: the running processes are searched before the key is
            ' compared.
            If CurrentSec(j).RequireApplicationName = True Then
                For k = 0 To UBound(CurrentSec)
                    For i = 0 To UBound(procs)
                        If LCase(CurrentSec(j).CompanyApplicationName) = LCase(procs(i).ProcessName) _
                        Or LCase(CurrentSec(j).CompanyApplicationName & ".vshost") = LCase(procs(i).ProcessName) _
                        Or "VB6" = LCase(procs(i).ProcessName) Then
                            ProcessExist = True
                            Exit For
                        End If
                    Next
                    If ProcessExist Then
                        Exit For
                    End If
                Next
                If ProcessExist Then
                    ' The company name comparison here ignores case, unlike the lookup above. The
                    ' key must match exactly.
                    If LCase(Security.CompanyName) = LCase(CurrentSec(j).CompanyName) And _
                       Security.LicenseKey = CurrentSec(j).LicenseKey Then
                        If CurrentSec(j).ExpDate >= Now Then
                            SecurityPassed = True
                        End If
                        ' This runs even when the date test fails, so the user still sees the
                        ' expiry message.
                        SecurityDateChk(CurrentSec(j).ExpDate)
                    End If
                Else
                    ' Without the required process the check fails and the watchdog stops, so the
                    ' timer no longer re-enters Engine_Start.
                    SecurityPassed = False
                    TmrEngine.Enabled = False
                End If
            Else
                ' k is still 0 in this branch, so the entry found by the company lookup is always
                ' the one used.
                If k = 0 Then
                    k = j
                End If
                ' Key and expiry are both required, and a mismatch clears SecurityPassed.
                If CurrentSec(k).LicenseKey = Security.LicenseKey And CurrentSec(k).ExpDate >= Now Then
                    SecurityPassed = True
                Else
                    SecurityPassed = False
                End If
                SecurityDateChk(CurrentSec(k).ExpDate)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Does its work once per instance. DateDiff counts day boundaries from now to the expiry date.
    ''' An expiry 10 days ahead gives 10 and a warning, a past date gives a negative count and the
    ''' expired message, and 30 or more shows nothing. CDate throws InvalidCastException when
    ''' CompanyDate cannot be parsed, and the exception goes up through ChkSecurity.
    ''' </summary>
    Private Sub SecurityDateChk(ByVal CompanyDate As String)
        If LicenseMsgShow Then
            LicenseMsgShow = False
            Dim DaysToExp As Integer = DateDiff(DateInterval.DayOfYear, Now, CDate(CompanyDate))
            If DaysToExp < 30 Then
                If DaysToExp < 0 Then
                    MsgBox(Security.CompanyName & " Vector Pro license has expired. Please contact " & Security.CompanyName & " for assistance.", MsgBoxStyle.Critical, "License Expiration")
                Else
                    MsgBox(Security.CompanyName & " Vector Pro license will expire in " & DaysToExp & " days", MsgBoxStyle.Critical, "License Expiration Warning")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Entry point for every status change from vMem. Only VP_OPS_ANALYSIS_COMPLETE does extra
    ''' work: a shot above both minimums is flown and cached, and any other shot is re-reported as
    ''' VP_OPS_ANALYSIS_TERMINATED. All three branches refresh the snapshot before raising
    ''' StatusUpdate, so listeners that read properties in their handler see current data. msg_OPS
    ''' must be numeric text, or CDbl throws.
    ''' </summary>
    Private Sub vMem_Mem_status_update(ByVal msg_OPS As String, ByVal TwoClick As Boolean) Handles vMem.Mem_status_update
        If CDbl(msg_OPS) = vpStatus.VP_OPS_ANALYSIS_COMPLETE Then
            ' Both comparisons are strict. With MinBallSpeedFPS at 50, a shot of exactly 50.0 ft/s
            ' ends as terminated.
            If vMem.VectorProMem.SpeedFPS > MinBallSpeedFPS And vMem.VectorProMem.VAngle > MinLaunchAngle Then
                If SendCOM Then
                    ' When left-handed is selected, side angle and side spin are negated, so a
                    ' side angle of -3 is sent as 3. FlyBall below still receives the raw values.
                    SendDataComPort(COMPort, vMem.VectorProMem.SpeedFPS, vMem.VectorProMem.VAngle, _
                                    (vMem.VectorProMem.SAngle) * (IIf(RightHandSelected, 1, -1)), vMem.VectorProMem.BackSpin, _
                                    (vMem.VectorProMem.SideSpin) * (IIf(RightHandSelected, 1, -1)))
                End If


                ' Order matters here. FlyBall computes the flight that GetFlight and
                ' GetFlightArray then read back from the library.
                FlyBall(vMem.VectorProMem.SpeedFPS, vMem.VectorProMem.VAngle, vMem.VectorProMem.BackSpin, vMem.VectorProMem.SideSpin, vMem.VectorProMem.SAngle, False)


                GetFlight(CarryYds, CarryOffLineYds, TotalYds, TotalOffLineYds, RollYds, MaxAlt, FlightTimeBall)
                ' ReDim discards the previous trajectory, so rows past the new end read 0.
                ReDim FlightDataCurrent(200, 3)
                GetFlightArray(FlightDataCurrent)

                vMem.UpdateDataFromvpProcess()
                ' msg_OPS is converted implicitly to Double for the event.
                RaiseEvent StatusUpdate(msg_OPS, TwoClick)
            Else
                vMem.UpdateDataFromvpProcess()
                RaiseEvent StatusUpdate(vpStatus.VP_OPS_ANALYSIS_TERMINATED, TwoClick)
            End If
        Else

            vMem.UpdateDataFromvpProcess()
            RaiseEvent StatusUpdate(msg_OPS, TwoClick)
        End If

    End Sub
    ''' <summary>
    ''' The alignment properties read the cached snapshot without refreshing it. Read a refreshing
    ''' property such as vp_Status first to get current values.
    ''' </summary>
    Public ReadOnly Property AlignmentTopX() As Integer
        Get
            Return vMem.VectorProMem.LensAlignment_XTop
        End Get
    End Property

    Public ReadOnly Property AlignmentTopY() As Integer
        Get
            Return vMem.VectorProMem.LensAlignment_YTop
        End Get
    End Property

    Public ReadOnly Property AlignmentBottomX() As Integer
        Get
            Return vMem.VectorProMem.LensAlignment_XBot
        End Get
    End Property

    Public ReadOnly Property AlignmentBottomY() As Integer
        Get
            Return vMem.VectorProMem.LensAlignment_YBot
        End Get
    End Property

    Public ReadOnly Property Alignment_BallDiamBottom() As Integer
        Get
            Return vMem.VectorProMem.LensAlignment_DiamBot
        End Get
    End Property

    Public ReadOnly Property Alignment_BallDiamTop() As Integer
        Get
            Return vMem.VectorProMem.LensAlignment_DiamTop
        End Get
    End Property

    ''' <summary>
    ''' Updates the in-memory flag used for serial output and saves the choice to the Setup section
    ''' of vectorINI. Right_Hand and Left_Hand read the INI, not this flag.
    ''' </summary>
    Public Sub Set_Hand(ByVal Hand As Hand)
        Select Case Hand
            Case vData.Hand.Left_Hand
                RightHandSelected = False
                iniSetKeyValue(vectorINI, "Setup", "Handed", "Left-handed")
            Case vData.Hand.Right_Hand
                RightHandSelected = True
                iniSetKeyValue(vectorINI, "Setup", "Handed", "Right-handed")
        End Select
    End Sub

    ''' <summary>
    ''' Any value other than Left-handed, including a missing key, counts as right-handed.
    ''' </summary>
    Public ReadOnly Property Right_Hand() As Boolean
        Get
            Return IIf(iniGetKeyValue(vectorINI, "Setup", "Handed") = "Left-handed", False, True)
        End Get
    End Property

    Public ReadOnly Property Left_Hand() As Boolean
        Get
            Return IIf(iniGetKeyValue(vectorINI, "Setup", "Handed") = "Left-handed", True, False)
        End Get
    End Property

    ''' <summary>
    ''' Refreshes the snapshot, then returns the engine's operation code, which is a vpStatus value.
    ''' </summary>
    Public ReadOnly Property vp_Status() As Integer
        Get
            vMem.UpdateDataFromvpProcess()
            Return vMem.VectorProMem.ops
        End Get

    End Property
    ''' <summary>
    ''' Must match a CurrentSec company name exactly, including letter case, for ChkSecurity to
    ''' pass.
    ''' </summary>
    Public Property Company_Name() As String
        Get
            Return Security.CompanyName
        End Get
        Set(ByVal Value As String)
            Security.CompanyName = Value
        End Set
    End Property
    Public Property Company_Application_Name() As String
        Get
            Return Security.CompanyApplicationName
        End Get
        Set(ByVal Value As String)
            Security.CompanyApplicationName = Value
        End Set
    End Property
    Public Property Company_License_Key() As String
        Get
            Return Security.LicenseKey

        End Get
        Set(ByVal Value As String)
            Security.LicenseKey = Value
        End Set
    End Property
    ''' <summary>
    ''' Takes effect on the next warning read or engine start. Compared case-sensitively with
    ''' Japanese.
    ''' </summary>
    Public Property Language() As String
        Get
            Return currLanguage

        End Get
        Set(ByVal Lang As String)
            currLanguage = Lang
        End Set
    End Property
    Public Property SendDataToSerialPort() As Boolean
        Get
            Return SendCOM

        End Get
        Set(ByVal State As Boolean)
            SendCOM = State
        End Set
    End Property

    ''' <summary>
    ''' Upper-cases the name, so com3 becomes COM3, before SendDataComPort uses it.
    ''' </summary>
    Public Property SetCOMPort() As String
        Get
            Return COMPort

        End Get
        Set(ByVal Port As String)
            COMPort = UCase(Port)
        End Set
    End Property

    ''' <summary>
    ''' Writes one text packet per accepted shot. It holds STX, ball speed as 000.0, launch angle as
    ''' 00.00, side angle as 000.00, and back spin and side spin divided by 60 as 0000.0. A two-byte
    ''' checksum (low byte, then high byte) and CR close the packet. The port is opened and closed
    ''' for each shot at 9600 baud, 8 data bits, no parity and one stop bit. Any exception, such as
    ''' a missing or busy port, is caught and dropped.
    ''' </summary>
    Private Sub SendDataComPort(ByVal ComPortLinks As String, ByVal BallSpeedFPS As Double, ByVal LaunchAngle As Double, _
                               ByVal SideAngle As Double, ByVal BackSpin As Double, ByVal SideSpin As Double)

        Try
            Dim SendPort As New SerialPort
            Dim SumCheck As Integer
            Dim i As Integer

            Dim lowDecPack As Integer
            Dim HighDecPack As Integer
            Dim strBallSpeed As String
            Dim strBackFrontSpin As String
            Dim strLaunchAngle As String
            Dim strSideAngle As String
            Dim strSideSpin As String
            strBallSpeed = Format(BallSpeedFPS, "000.0")
            strLaunchAngle = Format(LaunchAngle, "00.00")
            ' A negative side angle keeps the six-character width. For -2.5, the magnitude formats
            ' as 002.50 and the sign replaces its first character, giving -02.50.
            If SideAngle < 0 Then
                strSideAngle = Format(Math.Abs(SideAngle), "000.00")
                Mid(strSideAngle, 1, 1) = "-"
            Else
                strSideAngle = Format(SideAngle, "000.00")
            End If

            ' Example: a back spin of 3000 becomes 50 and is sent as 0050.0.
            strBackFrontSpin = Format(BackSpin / 60, "0000.0")
            If SideSpin < 0 Then
                strSideSpin = Format(Math.Abs(SideSpin) / 60, "0000.0")
                Mid(strSideSpin, 1, 1) = "-"
            Else
                strSideSpin = Format(SideSpin / 60, "0000.0")
            End If
            '***********************START OF BALL PACKET**************************
            Dim BallPacket As String = Chr(2) + strBallSpeed + strLaunchAngle + strSideAngle + strBackFrontSpin + strSideSpin

            SumCheck = 0
            i = 0
            lowDecPack = 0
            HighDecPack = 0
            ' Sums every character code, including STX. The sum is then split into a high byte,
            ' Int(sum/256), and a low byte, the remainder. A sum of 1234 gives a high byte of 4
            ' and a low byte of 210, since 1234 - 1024 = 210.
            For i = 1 To Len(BallPacket)
                SumCheck = SumCheck + Asc(Mid(BallPacket, i, 1))
            Next i


            HighDecPack = Int(SumCheck / 256)
            lowDecPack = Int(((SumCheck / 256) - HighDecPack) * 256)
            ' Low byte first, then the high byte, then CR.
            BallPacket = BallPacket + ChrW(lowDecPack) + ChrW(HighDecPack) + Chr(13)

            'Save COM Parameters
            SendPort.PortName = ComPortLinks
            SendPort.BaudRate = 9600
            SendPort.Parity = Parity.None
            SendPort.DataBits = 8
            SendPort.StopBits = StopBits.One
            ' Latin-1 sends each character as the byte of its code, so a checksum byte above 127
            ' goes out as it is.
            SendPort.Encoding = System.Text.Encoding.GetEncoding(28591)
            ' Open throws when the port does not exist or is in use, and the outer Catch ends the
            ' send silently.
            SendPort.Open()

            If SendPort.IsOpen Then
                Try
                    SendPort.Write(BallPacket)
                Finally
                    ' Finally closes the port even when Write throws.
                    SendPort.Close()
                End Try
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public ReadOnly Property FirmWareVersion() As String
        Get
            ' Four firmware numbers joined with dots, such as 4.1.0.2.
            FirmWareVersion = CStr(vMem.VectorProMem.Firm_Major) & "." & CStr(vMem.VectorProMem.Firm_Minor) & "." & CStr(vMem.VectorProMem.Firm_Fix) & "." & CStr(vMem.VectorProMem.Firm_Special)
        End Get
    End Property

    Public ReadOnly Property Trigger_DefaultFlag() As Integer
        Get
            ' Refreshes first. The two trigger properties below read this same snapshot without
            ' refreshing it.
            vMem.UpdateDataFromvpProcess()
            Return vMem.VectorProMem.Trigger_DefaultFlag
        End Get
    End Property

    Public ReadOnly Property Trigger_Level() As Integer
        Get
            Return vMem.VectorProMem.Trigger_Level
        End Get
    End Property

    Public ReadOnly Property Trigger_Gain() As Integer
        Get
            Return vMem.VectorProMem.Trigger_Gain
        End Get
    End Property

    ''' <summary>
    ''' With DefaultSetting False, Level must be 1 to 17 and Gain 1 to 33, and values outside those
    ''' ranges are ignored without error. That custom command goes straight to vMem and does not
    ''' check that the engine is running. With the default, SET_TRIGGER with 0 and 0 is sent only
    ''' for firmware major version 4 or later. It goes through VectorProAction, which drops it when
    ''' no engine process is running.
    ''' </summary>
    Public Sub SetMicroPhoneSensitivity(Optional ByVal Level As Integer = 11, Optional ByVal Gain As Integer = 33, Optional ByVal DefaultSetting As Boolean = True)
        If Not DefaultSetting Then
            If Level > 0 And Level < 18 And Gain > 0 And Gain < 34 Then
                vMem.VectorProAction(VectorProLink.Cmd.VP_CMD_SET_TRIGGER, Level, Gain, "")
            End If
        Else
            If vMem.VectorProMem.Firm_Major >= 4 Then VectorProAction(vpCmd.VP_CMD_SET_TRIGGER, 0, 0, "")

        End If

    End Sub

    Public ReadOnly Property BallSpeedMPS() As String
        Get
            ' Feet per second times 0.3048, so 200 ft/s gives 61.0 m/s.
            BallSpeedMPS = Format(vMem.VectorProMem.SpeedFPS * 0.3048, "0.0")
        End Get
    End Property
    Public ReadOnly Property BallSpeedKPH() As String
        Get
            ' 0.3048 times 3.6, so 200 ft/s gives 219.5 km/h.
            BallSpeedKPH = Format(vMem.VectorProMem.SpeedFPS * 1.09728, "0.0")
        End Get
    End Property
    Private Sub updatePicBall()

    End Sub
    Public ReadOnly Property vpVisible() As Integer
        Get
            Return vMem.VectorProMem.visible
        End Get
    End Property
    ''' <summary>
    ''' Turns vMem's polling of shared memory on or off. Status events depend on this polling.
    ''' </summary>
    Public Property VectorDataActive() As Boolean
        Get
            Return vMem.PollEnabled
        End Get
        Set(ByVal Value As Boolean)
            vMem.PollEnabled = Value
        End Set
    End Property
    Public ReadOnly Property SerialNumber() As String
        Get
            Return vMem.VectorProMem.Serial
        End Get
    End Property
    Public ReadOnly Property DateTime() As String
        Get
            ' Twelve-hour clock with no AM/PM marker and no zero padding, so 3:05:07 PM shows as
            ' 3:5:7.
            DateTime = Format(Now(), "M/d/yy h:m:s")
        End Get
    End Property

    Public ReadOnly Property Connected() As Boolean
        Get
            vMem.UpdateDataFromvpProcess()
            ' Refreshes first, and is true only for VP_CONNECTED.
            Connected = IIf(vMem.VectorProMem.connected = VectorProLink.Connect.VP_CONNECTED, True, False)
        End Get

    End Property
    Public ReadOnly Property ErrorCode() As String
        Get
            ' OK gives an empty string, and unknown codes return the raw number after the prefix.
            Select Case vMem.VectorProMem.err

                Case vpError.VECTORPRO_OK
                    Return ""
                Case vpError.VECTORPRO_NO_CAMERA
                    Return "No VectorPro Detected"
                Case vpError.VECTORPRO_CALIB_ERROR
                    Return "Invalid Lens Calibration"
                Case vpError.VECTORPRO_NO_CAL
                    Return "Unable To Lens Calibrate"
                Case Else
                    Return "Undefined Error: " & vMem.VectorProMem.err
            End Select

        End Get
    End Property

    Public ReadOnly Property WarnCodeBase() As Integer
        Get
            ' Raw warning bit field that the WarnCode properties test.
            Return vMem.VectorProMem.warnings
        End Get
    End Property
    ''' <summary>
    ''' Joins WarnCode0 to WarnCode10 with ~ and then keeps only the text before the first ~. The
    ''' result is therefore the first active warning in that order, or empty when none is active.
    ''' Example: flags for Ball too far (WarnCode1) and No planes (WarnCode5) give Ball too far.
    ''' </summary>
    Public ReadOnly Property WarnCompositeMsg() As String
        Get
            Dim tstr As String = ""
            If Len(WarnCode0) > 0 Then
                tstr = tstr & WarnCode0 & "~"
            End If
            If Len(WarnCode1) > 0 Then
                tstr = tstr & WarnCode1 & "~"
            End If
            If Len(WarnCode2) > 0 Then
                tstr = tstr & WarnCode2 & "~"
            End If
            If Len(WarnCode3) > 0 Then
                tstr = tstr & WarnCode3 & "~"
            End If
            If Len(WarnCode4) > 0 Then
                tstr = tstr & WarnCode4 & "~"
            End If
            If Len(WarnCode5) > 0 Then
                tstr = tstr & WarnCode5 & "~"
            End If
            If Len(WarnCode6) > 0 Then
                tstr = tstr & WarnCode6 & "~"
            End If
            If Len(WarnCode7) > 0 Then
                tstr = tstr & WarnCode7 & "~"
            End If
            If Len(WarnCode8) > 0 Then
                tstr = tstr & WarnCode8 & "~"
            End If
            If Len(WarnCode9) > 0 Then
                tstr = tstr & WarnCode9 & "~"
            End If
            If Len(WarnCode10) > 0 Then
                tstr = tstr & WarnCode10 & "~"
            End If
            If Len(tstr) > 0 Then
                If tstr.Contains("~") Then
                    tstr = Mid(tstr, 1, InStr(tstr, "~") - 1)
                End If

            End If
            Return tstr
        End Get
    End Property
    Public ReadOnly Property WarnCode0() As String
        Get
            ' Each WarnCode tests one bit of the cached warnings with And, and any nonzero result
            ' selects the message. Japanese text comes from resources, while WarnCode2, 4 and 5
            ' have English text only.
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Uneven_Illumination, "Uneven illumination", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Uneven_Illumination, My.Resources.Resource1.Uneven_illumination, "")
            End If
        End Get
    End Property
    Public ReadOnly Property WarnCode1() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Too_Far_Away, "Ball too far", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Too_Far_Away, My.Resources.Resource1.Ball_to_far, "")
            End If
        End Get
    End Property
    Public ReadOnly Property WarnCode2() As String
        Get
            Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Poor_Ball_Contrast, "Check contrast", "")
        End Get
    End Property

    Public ReadOnly Property WarnCode3() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Low_Ball_Quality, "Ball edge quality low", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Low_Ball_Quality, My.Resources.Resource1.Ball_edge_quality_low, "")
            End If
        End Get
    End Property

    Public ReadOnly Property WarnCode4() As String
        Get
            Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Low_Planes, "Low planes", "")
        End Get
    End Property
    Public ReadOnly Property WarnCode5() As String
        Get
            Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_No_Planes, "No planes", "")
        End Get
    End Property
    Public ReadOnly Property WarnCode6() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_SAngle_Out_Of_Range, "Check side angle", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_SAngle_Out_Of_Range, My.Resources.Resource1.Check_side_angle, "")
            End If
        End Get
    End Property
    Public ReadOnly Property WarnCode7() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Speed_Out_Of_Range, "Check ball speed", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_Speed_Out_Of_Range, My.Resources.Resource1.Check_ball_speed, "")
            End If
        End Get
    End Property

    Public ReadOnly Property WarnCode8() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_To_Close, "Ball too close", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_To_Close, My.Resources.Resource1.Ball_too_close, "")
            End If
        End Get
    End Property
    Public ReadOnly Property WarnCode9() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_To_Far, "Ball too far", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_To_Far, My.Resources.Resource1.Ball_too_far, "")
            End If
        End Get
    End Property

    Public ReadOnly Property WarnCode10() As String
        Get
            If currLanguage <> "Japanese" Then
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_VAngle_Out_Of_Range, "Check Launch angle", "")
            Else
                Return IIf(vMem.VectorProMem.warnings And vpWarnings.vpWarn_VAngle_Out_Of_Range, My.Resources.Resource1.Check_Launch_angle, "")
            End If
        End Get
    End Property
    Public ReadOnly Property BallDevice() As String
        Get
            Return ""
        End Get
    End Property
    Public ReadOnly Property BallVersion() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property BallSpeedFPS() As String
        Get
            Return Format(vMem.VectorProMem.SpeedFPS, "0.0")
        End Get
    End Property
    Public ReadOnly Property BallSpeedMPH() As String
        Get
            ' 200 ft/s times 3600 / 5280 gives 136.4 mph.
            Return Format(vMem.VectorProMem.SpeedFPS * 3600 / 5280, "0.0")
        End Get
    End Property
    Public ReadOnly Property BallVerticalAngle() As String
        Get
            Return Format(vMem.VectorProMem.VAngle, "0.0")
        End Get
    End Property
    ''' <summary>
    ''' Runs the native shot analysis on the given ball values. Club_SpeedFPS goes back to the
    ''' caller and is also stored. PTI, LE, EffectiveLoft, AttackAngle, Club_FaceAngle and SwingPath
    ''' are overwritten for the Club* and Score properties. The native call takes its inputs by
    ''' reference, but they are ByVal copies here, so the caller's variables stay unchanged.
    ''' </summary>
    Public Sub GetClubInformation(ByVal BallSpeedFPS As Double, ByVal BallLaunchAngle As Double, ByVal BackSpin As Double, ByVal SideSpin As Double, ByVal SideAngle As Double, _
                   ByRef Club_SpeedFPS As Double)
        asGetShotAnalysis(BallSpeedFPS, BallLaunchAngle, BackSpin, SideSpin, SideAngle, Club_SpeedFPS, PTI, LE, _
                            EffectiveLoft, AttackAngle, Club_FaceAngle, SwingPath)
        ClubSpeed_FPS = Club_SpeedFPS


    End Sub
    Public Property BallHeightAboveGround() As Double
        Get
            Return HAG

        End Get
        Set(ByVal value As Double)
            HAG = value
        End Set
    End Property
    Public Property BallType() As Ball_Types
        Get
            ' Stored only; nothing in this class reads it apart from this property.
            Return Ball_Type
        End Get
        Set(ByVal value As Ball_Types)
            Ball_Type = value
        End Set
    End Property
    Public ReadOnly Property BallDescendingAngle() As String
        Get
            ' Impact angle of the flight that FlyBall last computed.
            Return Format(asGetImpactAngle(), "0.0")
        End Get
    End Property
    ''' <summary>
    ''' Replaces the club speed that the ClubSpeed* properties format, for example with a measured
    ''' value instead of the analysis result.
    ''' </summary>
    Public Property Set_ClubSpeedFPS_Measured() As Double
        Get
            Return ClubSpeed_FPS
        End Get
        Set(ByVal value As Double)
            ClubSpeed_FPS = value
        End Set
    End Property
    ''' <summary>
    ''' The getter pushes the current mass and loft to the library before returning the mass. The
    ''' setter parses with Val, so 12abc gives 12 and non-numeric text gives 0.
    ''' </summary>
    Public Property ClubMass() As String
        Get
            asSetClub(Club_Mass, Club_Loft)
            ClubMass = Trim$(Str$(Club_Mass))

        End Get
        Set(ByVal value As String)
            Club_Mass = Val(value)
            asSetClub(Club_Mass, Club_Loft)

        End Set
    End Property

    Public Property ClubLoft() As String
        Get
            ' Reads mass and loft back from the library into both fields, so the result reflects
            ' any value the library holds.
            asGetClub(Club_Mass, Club_Loft)
            ClubLoft = Trim$(Str$(Club_Loft))

        End Get
        Set(ByVal value As String)
            Club_Loft = Val(value)
            vData.asSetClub(Club_Mass, Club_Loft)

        End Set
    End Property
    Public ReadOnly Property BallSideAngle() As String
        Get
            Return Format(vMem.VectorProMem.SAngle, "0.0")
        End Get


    End Property
    Public ReadOnly Property BallSideAngleTxt() As String
        Get
            ' Values within 0.5 degrees either side show Center. For example, -2.3 gives 2.3° Pull
            ' and 1.2 gives 1.2° Push.
            Dim SA As String = vMem.VectorProMem.SAngle
            Dim sAngle As Double = Val(SA)
            Dim DirectionTxtBallSide As String
            If sAngle < -0.5 Then
                DirectionTxtBallSide = Math.Abs(Val(SA)) & "°  Pull"
            ElseIf sAngle > 0.5 Then
                DirectionTxtBallSide = Math.Abs(Val(SA)) & "°  Push"
            Else
                DirectionTxtBallSide = "Center"
            End If

            Return DirectionTxtBallSide


        End Get


    End Property

    Public ReadOnly Property BallTotalSpin() As String
        Get
            ' CInt rounds to the nearest integer with ties to even, so 2500.5 becomes 2500. The
            ' result is returned as text.
            Return CInt(vMem.VectorProMem.TotalSpin)
        End Get
    End Property

    Public ReadOnly Property BallBackSpin() As String
        Get
            Return CInt(vMem.VectorProMem.BackSpin)
        End Get
    End Property



    Public ReadOnly Property BallSideSpin() As String
        Get
            Return CInt(vMem.VectorProMem.SideSpin)
        End Get
    End Property

    Public ReadOnly Property BallSideSpin_Txt() As String
        Get
            Dim tStr As String = CInt(vMem.VectorProMem.SideSpin)
            Dim SideSpin As Double = Val(tStr)
            Dim ss As String
            ' Rounded spin beyond 250 rpm either way gets a label, and exactly ±250 counts as
            ' Center. For example, -400 gives 400 rpm  Slice.
            If SideSpin < -250 Then
                ss = "Slice"
            ElseIf SideSpin > 250 Then
                ss = "Hook"
            Else
                ss = "Center"
            End If

            Return Math.Abs(CInt(tStr)) & " rpm  " & ss
        End Get


    End Property
    Public ReadOnly Property ClubSpeedFPS() As String
        Get
            Return Format(ClubSpeed_FPS, "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubSpeedMPH() As String
        Get
            ' A negative stored speed is clamped to 0 in the field itself, so later reads,
            ' including ClubSpeedFPS, also see 0.
            If ClubSpeed_FPS < 0 Then ClubSpeed_FPS = 0
            Return Format(ClubSpeed_FPS * (3600 / 5280), "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubSpeedMPS() As String
        Get
            If ClubSpeed_FPS < 0 Then ClubSpeed_FPS = 0
            Return Format(ClubSpeed_FPS * 0.3048, "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubSpeedKPH() As String
        Get
            If ClubSpeed_FPS < 0 Then ClubSpeed_FPS = 0
            Return Format(ClubSpeed_FPS * 1.09728, "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubPathAngle() As String
        Get
            Return Format(SwingPath, "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubFaceAngle() As String
        Get
            Return Format(Club_FaceAngle, "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubEffectiveLoft() As String
        Get
            Return Format(EffectiveLoft, "0.0")
        End Get
    End Property
    Public ReadOnly Property ClubAngleOfAttack() As String
        Get
            Return Format(AttackAngle, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightVersion() As String
        Get
            Return asGetVersion()
        End Get
    End Property
    Public ReadOnly Property FlightRollft() As String
        Get
            ' Roll is kept in yards, times 3 for feet and 0.9144 for metres. 10 yd shows 30.0 ft
            ' and 9.1 m.
            Return Format(RollYds * 3, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightRollyds() As String
        Get
            Return Format(RollYds, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightRollm() As String
        Get
            Return Format(RollYds * 0.9144, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightCarryDRft() As String
        Get
            Return Format(CarryYds * 3, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightCarryDRyds() As String
        Get
            Return Format(CarryYds, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightCarryDRm() As String
        Get
            ' Absolute value of the rounded metres, so a negative carry shows as positive. No
            ' decimal is forced: 100 yd gives 91.4 and 0 gives 0.
            Return Math.Abs(CDbl(Format(CarryYds * 0.9144, "0.0")))
        End Get
    End Property
    Public ReadOnly Property FlightCarryOLft() As String
        Get
            ' Dividing by 3 keeps the sign, so a positive value reads R and zero or negative reads
            ' L. The number itself keeps its sign.
            Return Format(CarryOffLineYds * 3, "0.0") & " ft  " & IIf(Val(CarryOffLineYds / 3) > 0, "R", "L")
        End Get
    End Property
    Public ReadOnly Property FlightCarryOLydsTxt() As String
        Get
            Return Format(CarryOffLineYds, "0.0") & " yds  " & IIf(Val(CarryOffLineYds) > 0, "R", "L")
        End Get
    End Property
    Public ReadOnly Property FlightCarryOLm() As String
        Get
            Return Format(CarryOffLineYds * 0.9144, "0.0") & " m  " & IIf(CarryOffLineYds > 0, "R", "L")
        End Get
    End Property
    Public ReadOnly Property FlightTotalDRft() As String
        Get
            Return Format(TotalYds * 3, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightTotalDRyds() As String
        Get
            Return Format(TotalYds, "0.0")
        End Get
    End Property
    Public ReadOnly Property FlightTotalDRm() As String
        Get
            Return Format(TotalYds * 0.9144, "0.0")
        End Get
    End Property

    Public ReadOnly Property FlightTotalOLft() As String
        Get
            Return Format(TotalOffLineYds * 3, "0.0")
        End Get
    End Property

    Public ReadOnly Property FlightTotalOLyds() As String
        Get
            Return Format(TotalOffLineYds, "0.0") & " yds  " & IIf(Val(TotalOffLineYds) > 0, "R", "L")
        End Get
    End Property

    Public ReadOnly Property FlightTotalOLm() As String
        Get
            Return Format(TotalOffLineYds * 0.9144, "0.0") & " m  " & IIf(Val(TotalOffLineYds) > 0, "R", "L")
        End Get
    End Property

    Public ReadOnly Property FlightFlightTime() As String
        Get
            ' CStr of the value rounded in GetFlight, so 5.0 shows as 5.
            Return CStr(FlightTimeBall)
        End Get
    End Property
    Public ReadOnly Property FlightMaxHeight() As String
        Get
            ' Already in feet, because GetFlight multiplies the yard value by 3.
            Return CStr(MaxAlt)
        End Get
    End Property

    Public Sub SetWeather(ByVal Altitude_FT As Double, ByVal Temperature_F As Double, ByVal Humidity_Percent As Double, _
      ByVal Barometer_INHG As Double, ByVal Wind_SpeedMPH As Double, ByVal Wind_DirectionDegree As Double)

        IIf(Altitude_FT <> 0, Altitude_FT, Altitude_FT = 0)
        IIf(Temperature_F <> 70, Temperature_F, Temperature_F = 70)
        IIf(Humidity_Percent <> 50, Humidity_Percent, Humidity_Percent = 50)
        IIf(Barometer_INHG <> 29.92, Barometer_INHG, Barometer_INHG = 29.92)
        IIf(Wind_SpeedMPH <> 0, Wind_SpeedMPH, Wind_SpeedMPH = 0)
        IIf(Wind_DirectionDegree <> 0, Wind_DirectionDegree, Wind_DirectionDegree = 0)

        ' Only stores the values. They reach the flight library the next time FlyBall calls
        ' asSetWeather.
        AltitudeFT = Altitude_FT
        TemperatureF = Temperature_F
        HumidityPercent = Humidity_Percent
        BarometerINHG = Barometer_INHG
        WindSpeedMPH = Wind_SpeedMPH
        WindDirectionDegree = Wind_DirectionDegree

    End Sub
    Public ReadOnly Property AnalysisVersion() As String
        Get
            AnalysisVersion = asGetVersion()
        End Get
    End Property
    Public ReadOnly Property AnalysisLaunchEfficiency() As String
        Get
            ' Reads LE from the engine snapshot, while Score formats the LE field filled by
            ' GetClubInformation, so the two can differ.
            AnalysisLaunchEfficiency = Format(vMem.VectorProMem.LE, "0.0")
        End Get
    End Property

    Public ReadOnly Property Score() As String
        Get
            Score = Format(LE, "0.0")
        End Get
    End Property

    Public ReadOnly Property AnalysisPTI() As String
        Get
            AnalysisPTI = Format(PTI, "0.00")
        End Get
    End Property
    Public ReadOnly Property ValidScore() As Boolean
        Get
            ' True only when the snapshot value converts to the text 1.
            ValidScore = IIf(CStr(vMem.VectorProMem.ValidScore) = "1", True, False)

        End Get
    End Property

    Public Function iniGetKeyValue(ByVal iniFilePath As String, ByVal category As String, ByVal key As String) As String
        '****************************************************
        'Misc: Gets a key value from the INI File 
        'Parameters: iniFile(Name of file), 
        '            category (group), 
        '            key ( variable)
        'Returns: Value of keyname
        '****
        Return INIReader.GetIniKeyValue(iniFilePath, category, key, "")
    End Function

    Public Function iniSetKeyValue(ByVal iniFilePath As String, ByVal category As String, _
                                     ByVal key As String, ByVal value As String) As Boolean
        '****************************************************
        'Misc: Sets a key value in the INI File 
        'Parameters: iniFile(Name of file), 
        '            category (group), 
        '            key ( variable) , 
        '            value (What to write inikey = value)
        'Returns: Value of written successfully
        '****
        Return INIReader.WriteIniKeyValue(iniFilePath, category, key, value)

    End Function

    ''' <summary>
    ''' Loads the shot thresholds, creates the named mutex, sets the en-US UI culture on the
    ''' constructing thread and fills the license table. Only CurrentUICulture changes, so number
    ''' and date formatting still follow the thread's CurrentCulture.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        MinBallSpeedFPS = Val(INIReader.GetIniKeyValue(vectorProINI, "Setup", "MinBallSpeed", ""))
        MinLaunchAngle = Val(INIReader.GetIniKeyValue(vectorProINI, "Setup", "MinLaunchAngle", ""))
        Dim temp As Boolean

        ' temp receives whether this call created the mutex.
        VectorDataReady = New Mutex(True, "vpSem_vpUserRunning", temp)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        ' add companies here at a later time
        CurrentSec(0).CompanyName = "Northwind Fitting"
        CurrentSec(0).CompanyApplicationName = "vpView"
        CurrentSec(0).LicenseKey = "LICENSE_KEY_PLACEHOLDER_00"
        CurrentSec(0).ExpDate = "6/1/2008"
        ' Entries with RequireApplicationName False are checked only on key and expiry.
        CurrentSec(0).RequireApplicationName = False

        CurrentSec(1).CompanyName = "Mibetia"
        CurrentSec(1).CompanyApplicationName = "Intellifit"
        CurrentSec(1).LicenseKey = "LICENSE_KEY_PLACEHOLDER_01"
        CurrentSec(1).ExpDate = "6/1/2008"

        CurrentSec(1).RequireApplicationName = True

        CurrentSec(2).CompanyName = "Lakeside RangeOLD"
        CurrentSec(2).CompanyApplicationName = "XXXX"
        CurrentSec(2).LicenseKey = "LICENSE_KEY_PLACEHOLDER_02"
        CurrentSec(2).ExpDate = "3/1/2008"
        CurrentSec(2).RequireApplicationName = False


        CurrentSec(3).CompanyName = "Summit Swing"
        CurrentSec(3).CompanyApplicationName = "XXXX"
        CurrentSec(3).LicenseKey = "LICENSE_KEY_PLACEHOLDER_03"
        CurrentSec(3).ExpDate = "1/1/2008"
        CurrentSec(3).RequireApplicationName = True

        CurrentSec(4).CompanyName = "Fairway Studio"
        CurrentSec(4).CompanyApplicationName = "AGS_LM_Vector"
        CurrentSec(4).LicenseKey = "LICENSE_KEY_PLACEHOLDER_04"
        CurrentSec(4).ExpDate = "4/1/2008"
        CurrentSec(4).RequireApplicationName = True


        CurrentSec(5).CompanyName = "BrateTec"
        CurrentSec(5).CompanyApplicationName = "VectorPro"
        CurrentSec(5).LicenseKey = "LICENSE_KEY_PLACEHOLDER_05"
        CurrentSec(5).ExpDate = "1/1/2099"
        CurrentSec(5).RequireApplicationName = False

        CurrentSec(6).CompanyName = "BrateTecvpSampleVB"
        CurrentSec(6).CompanyApplicationName = "vpSampleVB"
        CurrentSec(6).LicenseKey = "LICENSE_KEY_PLACEHOLDER_06"
        CurrentSec(6).ExpDate = "1/1/2099"
        CurrentSec(6).RequireApplicationName = True

        CurrentSec(7).CompanyName = "BrateTecvpSampleVBcs"
        CurrentSec(7).CompanyApplicationName = "vpSampleVBcs"
        CurrentSec(7).LicenseKey = "LICENSE_KEY_PLACEHOLDER_07"
        CurrentSec(7).ExpDate = "1/1/2099"
        CurrentSec(7).RequireApplicationName = True

        CurrentSec(8).CompanyName = "BrateTecvpSampleC++"
        CurrentSec(8).CompanyApplicationName = "vpSampleC++"
        CurrentSec(8).LicenseKey = "LICENSE_KEY_PLACEHOLDER_08"
        CurrentSec(8).ExpDate = "1/1/2099"
        CurrentSec(8).RequireApplicationName = True

        CurrentSec(9).CompanyName = "BrateTecvpSampleC++cs"
        CurrentSec(9).CompanyApplicationName = "vpSampleC++cs"
        CurrentSec(9).LicenseKey = "LICENSE_KEY_PLACEHOLDER_09"
        CurrentSec(9).ExpDate = "1/1/2099"
        CurrentSec(9).RequireApplicationName = True

        CurrentSec(10).CompanyName = "Dorbetor"
        CurrentSec(10).CompanyApplicationName = "vpDorbetor"
        CurrentSec(10).LicenseKey = "LICENSE_KEY_PLACEHOLDER_10"
        CurrentSec(10).ExpDate = "4/1/2008"
        CurrentSec(10).RequireApplicationName = True


        CurrentSec(11).CompanyName = "SolteRen"
        CurrentSec(11).CompanyApplicationName = "SolteRen Fitting System"
        CurrentSec(11).LicenseKey = "LICENSE_KEY_PLACEHOLDER_11"
        CurrentSec(11).ExpDate = "4/1/2008"
        CurrentSec(11).RequireApplicationName = True

        CurrentSec(12).CompanyName = "FenvaVo"
        CurrentSec(12).CompanyApplicationName = "UploadMgr2"
        CurrentSec(12).LicenseKey = "LICENSE_KEY_PLACEHOLDER_12"
        CurrentSec(12).ExpDate = "7/1/2008"
        CurrentSec(12).RequireApplicationName = True

        CurrentSec(13).CompanyName = "Contoso, Inc."
        CurrentSec(13).CompanyApplicationName = "contoso.afs"
        CurrentSec(13).LicenseKey = "LICENSE_KEY_PLACEHOLDER_13"
        CurrentSec(13).ExpDate = "1/1/2011"
        CurrentSec(13).RequireApplicationName = True

        CurrentSec(14).CompanyName = "BrateTecvpSim"
        CurrentSec(14).CompanyApplicationName = "vpSim"
        CurrentSec(14).LicenseKey = "LICENSE_KEY_PLACEHOLDER_14"
        CurrentSec(14).ExpDate = "11/1/2008"
        CurrentSec(14).RequireApplicationName = True
    End Sub

    '**** ANALYSIS SUBROUTINES FOR Flight and shot data
    Public Sub FlyBall(ByVal BallSpeed As Double, ByVal LaunchAngle As Double, ByVal BackSpin As Double, ByVal SideSpin As Double, ByVal SideAngle As Double, ByVal UpdateParameters As Boolean)
        ' The weather fields are pushed on every call, so a SetWeather call takes effect at the
        ' next shot.
        If UpdateParameters Then asUpdateParameters()
        '   Perform flight computation, alternately
        '       may be done without this since GetFlight() does it automatically
        '       It is necessary to do this before you get trajectory data though
        asSetWeather(AltitudeFT, TemperatureF, HumidityPercent, BarometerINHG, WindSpeedMPH, WindDirectionDegree)
        Dim Res As Integer = asFlight(BallSpeed, LaunchAngle, BackSpin, SideSpin, SideAngle)

    End Sub

    ''' <summary>
    ''' Reads the last flight in yards and rounds each value to one decimal by formatting it and
    ''' converting it back. MaxAltitude is also multiplied by 3 into feet, so a 30.2 yd apex returns
    ''' 90.6.
    ''' </summary>
    Public Sub GetFlight(ByRef CarryDrYd As Double, ByRef CarryOLYd As Double, ByRef TotalDrYd As Double,
                                    ByRef TotalOffLineYd As Double, ByRef Roll As Double, ByRef MaxAltitude As Double,
                         ByRef FlightTime As Double)
        asGetFlightYd(CarryDrYd, CarryOLYd, TotalDrYd, TotalOffLineYd, Roll, MaxAltitude, FlightTime) '   Retrieve flight data for last ball flown
        CarryDrYd = Format$(CarryDrYd, "0.0")
        CarryOLYd = Format$(CarryOLYd, "0.0")
        TotalDrYd = Format$(TotalDrYd, "0.0")
        TotalOffLineYd = Format$(TotalOffLineYd, "0.0")
        Roll = Format$(Roll, "0.0")
        MaxAltitude = Format$(MaxAltitude * 3, "0.0")
        FlightTime = Format$(FlightTime, "0.0")
    End Sub

    Public Sub SaveFlight(ByVal FilePath As String)
        Try
            ' An empty path skips the save. Exceptions from the native call are shown in a message
            ' box.
            If Len(FilePath) > 0 Then
                asSaveFlight(FilePath)
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + vbNewLine + ex.StackTrace, vbInformation, "Error Creating Flight data file")
        End Try
    End Sub

#Region "VectorProAction() All other vector process Commands"
    ''' <summary>
    ''' Command codes that VectorProAction writes to shared memory, as Short values from &amp;H1000
    ''' upward.
    ''' </summary>
    Public Enum vpCmd

        VP_CMD_NONE = &H1000S               ' no command
        VP_CMD_EXIT = &H1001S               ' exit program
        VP_CMD_CALIBRATE = &H1002S          ' force camera calibration
        VP_CMD_READ_INI = &H1003S           ' read ini file
        VP_CMD_READ_TRUELEVEL = &H1004S     ' force read of true level
        VP_CMD_SHOW = &H1005S               ' show the window
        VP_CMD_HIDE = &H1006S               ' force the window to hide
        VP_CMD_SHOW_BASIC_BOT = &H1007S     ' select the basic bottom camera image
        VP_CMD_SHOW_BASIC_TOP = &H1008S     ' select the basic top camera image
        VP_CMD_SHOW_BASIC_COMP = &H1009S    ' select the basic composite image
        VP_CMD_SHOW_ADV = &H100AS           ' select the advanced gui
        VP_CMD_SHOW_MFG = &H100BS           ' select the manufacturing gui
        VP_CMD_FOCUS = &H100CS              ' focus mode
        VP_CMD_FOCUS_CANCEL = &H100DS       ' disable focus mode
        VP_CMD_WINDOW_POS = &H100ES         ' set the window pos
        VP_CMD_TLCAL_NORMAL = &H1010S       ' performs a normal truelevel calibration
        VP_CMD_TLCAL_HANDLE = &H1011S       ' performs a truelevel calibration in handle mode
        VP_CMD_TLCAL_CONNDOWN = &H1012S     ' performs a truelevel calibration with connector down
        VP_CMD_TLCAL_CONNUP = &H1013S       ' performs a truelevel calibration with connector up
        VP_CMD_TLCAL_FACEDOWN = &H1014S     ' performs a truelevel calibration with face down
        VP_CMD_TLCAL_FACEUP = &H1015S       ' performs a truelevel calibration with face up
        VP_CMD_TLCAL_START = &H1016S        ' start new calibration
        VP_CMD_TLCAL_WRITE = &H1017S        ' write truelevel data back into the ini file
        VP_CMD_RESET_FRAME_CNT = &H1018S    ' reset the frame counter
        VP_CMD_LOAD_IMAGE_FILE = &H1019S    ' request to load image from a file
        VP_CMD_PROCESS_CUR_IMAGE = &H101AS  ' request to process the current image pair
        VP_CMD_GET_IMAGE = &H101BS          ' request to process the current image pair
        VP_CMD_SET_TRIGGER = &H101CS        ' set the trigger level
        VP_CMD_SHOW_SC = &H101DS            ' show the screen capture control
        VP_CMD_TRIGGERUNIT = &H101ES        ' enables trigger callback
        VP_CMD_SHOW_PRODCON = &H101FS       ' shows the production control dlg
        vpAutoService = &H1020S             ' shows the service center controls
        vpEngineDown = &H1021S              ' releases the camera while the setup wizard runs
        vpEngineReset = &H1022S             ' takes the camera back after the setup wizard
    End Enum
    ''' <summary>
    ''' Operation codes read from VectorProMem.ops and raised through StatusUpdate. The two analysis
    ''' codes decide the path taken in vMem_Mem_status_update.
    ''' </summary>
    Public Enum vpStatus
        VP_OPS_WAITING = &H2001S   ' Waiting for cmd
        VP_OPS_TEE_OFF = &H12DS   ' Waiting for strike
        VP_OPS_ANALYSIS_COMPLETE = &H12FS                                                     ' 303  Analysis Complete
        ' If you hit the ball then ball data is avalible
        VP_OPS_ANALYSIS_TERMINATED = &H12EL   ' Analysis Terminated
        ' You did not hit the ball just ignore the data

        VP_OPS_FOCUS_MODE = &H2005S

        VP_OPS_VPRO_TOPIMAGEREADY = &HC9S      ' loaded new images, topimage is sequential
        VP_OPS_VPRO_BOTTOMIMAGEREADY = &HCAS   ' loaded new images, bottomimage is sequential
        VP_OPS_VPRO_COMPIMAGEREADY = &HCBS   ' loaded new images, comp image is sequential
        VP_OPS_VPRO_ALLIMAGEREADY = &HCDS   ' loaded new images, all images are sequential

        VP_OPS_VPRO_CONNECTED = &H131S     ' vector pro just got connected
        VP_OPS_VPRO_DISCONNECTED = &H132S     ' vector pro just got disconnected
        VP_OPS_VPRO_FOCUSMODE_ENDED = &H133S     ' vector pro just exited focus mode

        ' changes from windows message WM_USER
        VP_COMMAND_CHECK = &H191S
        VP_CALIBRATE_SUCCESS = &H192S
        VP_CALIBRATE_ERROR = &H193S

    End Enum

    Public Sub VectorProAction(ByVal Command As vpCmd, _
                           ByVal Param1 As Integer, _
                           ByVal Param2 As Integer, _
                           ByVal LoadPathFile As String)
        ' Does nothing unless an engine process is known and still running. Engine_* commands
        ' issued before Engine_Start, or after the process exits, are dropped silently. Otherwise
        ' the result slot is cleared and the command written through vMem. vMem.vpMsgId is then
        ' sent to the engine window with VP_COMMAND_CHECK as lParam, so the engine reads the
        ' command. SendMessage blocks until the engine window has handled the message.
        If Not IsNothing(p) Then
            If Not p.HasExited Then
                vMem.VectorProMem.result = 0                        ' command accepted!
                vMem.VectorProAction(Command, Param1, Param2, LoadPathFile)
                SendMessage(vp_Hwnd, vMem.vpMsgId, 0, vpStatus.VP_COMMAND_CHECK)
            End If

        End If

    End Sub
#End Region

    Public Sub StartFileMapping(ByVal Size As Integer)

        vMem.StartFileMapping(Size)
    End Sub
    Private Sub TmrEngine_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TmrEngine.Elapsed
        ' Re-runs Engine_Start with the last path and container. A process is started only when
        ' none exists or the previous one has exited.
        Engine_Start(enginePath_Name, Hwnd_engine_Container)
    End Sub
    '**************vpScr Method***************************************
    '      vpScr returns the baseball image of the last shot
    '*****************************************************************
    Public Function vpScr(ByVal hwnd As IntPtr) As Image
        Dim Value As Image
        Dim Objimage As Image
        ' Needs p set, and Clipboard access needs an STA thread. Alt+PrintScreen copies the active
        ' window, which is why hwnd is brought to the foreground first. Returns Nothing when the
        ' engine is not idle within 4 seconds or no image is on the clipboard.
        If p.WaitForInputIdle(4000) Then

            SetForegroundWindow(hwnd)
            System.Windows.Forms.SendKeys.Send("%{PRTSC}")
            'Take screen shot
            Application.DoEvents()
            ' Obtain Shot image from the clipboard
            Objimage = Clipboard.GetImage()
            If Clipboard.ContainsImage = True Then
                Value = Objimage
            End If
            ' Return the image to output
        End If
        Return Value
    End Function
    Public Sub SetVpParent(ByVal hWnd_NewParent As IntPtr)
        ' Moves the engine window into hWnd_NewParent; passing 0 returns it to the desktop.
        SetParent(vp_Hwnd, hWnd_NewParent)

    End Sub
    Public ReadOnly Property Top_Camera_Brightness() As Integer
        Get
            ' The camera properties refresh the snapshot before each read.
            vMem.UpdateDataFromvpProcess()
            Return vMem.VectorProMem.TopBrightnessForeground
        End Get
    End Property
    Public ReadOnly Property Top_Camera_Frame_Count() As Integer
        Get
            vMem.UpdateDataFromvpProcess()
            Return vMem.VectorProMem.TopFrameCount
        End Get

    End Property
    Public ReadOnly Property Bottom_Camera_Brightness() As Integer
        Get
            vMem.UpdateDataFromvpProcess()
            Return vMem.VectorProMem.BotBrightnessForeground
        End Get
    End Property
    Public ReadOnly Property Bottom_Camera_Frame_Count() As Integer
        Get
            vMem.UpdateDataFromvpProcess()
            Return vMem.VectorProMem.BotFrameCount

        End Get

    End Property
    ''' <summary>
    ''' Engine_Start enables this timer on the first start, and ChkSecurity disables it when a
    ''' required application is missing.
    ''' </summary>
    Public Property tmrEngine_Enabled() As Boolean
        Get
            Return TmrEngine.Enabled
        End Get
        Set(ByVal Value As Boolean)
            TmrEngine.Enabled = Value
        End Set
    End Property
    Public ReadOnly Property WindowHeight() As Integer
        Get
            Return vMem.VectorProMem.WindowHeight
        End Get

    End Property
    Public ReadOnly Property WindowWidth() As Integer
        Get
            Return vMem.VectorProMem.WindowWidth
        End Get
    End Property

    ''' <summary>
    ''' For clients that start the engine themselves: checks the license, then maps shared memory.
    ''' Returns True only when SecurityPassed is set, and False on failure or on any exception.
    ''' </summary>
    Public Function InitVectorDataView() As Boolean

        Try
            ChkSecurity()
            If SecurityPassed Then
                StartFileMapping(MemoryMapFileSize)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Engine_Start records these so the watchdog timer can restart the engine the same way.
    ''' </summary>
    Private enginePath_Name As String
    Private Hwnd_engine_Container As IntPtr

    ''' <summary>
    ''' Adopts a process the client has already started, after the license check. It sets p but not
    ''' vp_Hwnd, so the Japanese text step uses whatever vpHwnd holds; set vpHwnd first.
    ''' </summary>
    Public Sub SetProcessInfo(ByRef vpInfo As Process) ' Returns vpProcess info as a variable
        ChkSecurity()
        If SecurityPassed Then


            p = vpInfo
            If currLanguage = "Japanese" Then
                Dim SJ As New cTextJpn
                SJ.SetTextJpn(vp_Hwnd)
            End If

        End If
    End Sub

    Dim pinfo As ProcessStartInfo 'Initialzie variable to start vpprocess
    ''' <summary>
    ''' The engine process. It is Nothing until Engine_Start or SetProcessInfo, and VectorProAction,
    ''' Engine_Running and the Engine_* helpers check it.
    ''' </summary>
    Dim p As Process 'Initialzie Variable for vp32App Process Control

    ''' <summary>
    ''' Starts or restarts the engine process and places its main window in the given container. The
    ''' first call also enables the 6-second watchdog, which calls this method again. Later calls
    ''' act only when the process has exited: they restart it, hide its main GUI and re-parent the
    ''' window. Returns True when the license check passes, otherwise False without touching the
    ''' process.
    ''' </summary>
    Public Function Engine_Start(ByVal EnginePathName As String, ByVal Hwnd_Destination_Container As IntPtr) As Boolean
        ChkSecurity()
        If SecurityPassed Then

            enginePath_Name = EnginePathName

            Hwnd_engine_Container = Hwnd_Destination_Container
            If IsNothing(p) Then

                'start automatic TimeLoop
                TmrEngine.Interval = 6000
                TmrEngine.Enabled = True
                Dim pinfo As New ProcessStartInfo(EnginePathName) 'Set starting process to vpprocess.exe
                p = Process.Start(pinfo) 'vpprocess start
                ' Blocks with no timeout until the engine's message loop is idle. MainWindowHandle
                ' can be zero before the window exists, so it is read after this wait.
                p.WaitForInputIdle()
                StartFileMapping(MemoryMapFileSize)
                vp_Hwnd = p.MainWindowHandle() ' Return vp_Hwnd
                If currLanguage = "Japanese" Then
                    Dim SJ As New cTextJpn
                    SJ.SetTextJpn(vp_Hwnd)
                End If

                SetParent(vp_Hwnd, Hwnd_Destination_Container)
            Else
                If p.HasExited Then ' Are we starting from an close condition
                    Dim pinfo As New ProcessStartInfo(EnginePathName) 'Set starting process to vpprocess.exe
                    p = Process.Start(pinfo) 'vpprocess start
                    p.WaitForInputIdle()
                    vp_Hwnd = p.MainWindowHandle() ' Return vp_Hwnd
                    ' Shared memory is remapped before the hide command, because that command is
                    ' written through it.
                    StartFileMapping(MemoryMapFileSize)
                    ' Hide Main GUI
                    vMem.VectorProAction(VectorProLink.Cmd.VP_CMD_HIDE, 0, 0, "")
                    Hwnd_engine_Container = Hwnd_Destination_Container
                    SetParent(vp_Hwnd, Hwnd_Destination_Container)

                    'Set vpProcess for Japanese
                    If currLanguage = "Japanese" Then
                        Dim SJ As New cTextJpn
                        SJ.SetTextJpn(vp_Hwnd)
                    End If
                End If

            End If
            Return True
        End If

    End Function
    Public ReadOnly Property Engine_Running() As Boolean
        Get
            ' False before any start and after the process has exited.
            Return Not IsNothing(p) AndAlso Not p.HasExited

        End Get

    End Property

    ''' <summary>
    ''' Shows the composite view inside the container at the given rectangle. The one-second Sleep
    ''' blocks the calling thread between the show and view commands. MoveWindow receives Left as x
    ''' and Top as y, with repaint off.
    ''' </summary>
    Public Sub Engine_ShowTwoClick(ByVal Hwnd_Destination_Container As IntPtr, ByVal Window_Top As Integer, ByVal Window_Left As Integer, ByVal Window_Width As Integer, ByVal Window_Height As Integer)

        If Not IsNothing(p) Then

            VectorProAction(vpCmd.VP_CMD_SHOW, 0, 0, "")
            Thread.Sleep(1000)
            VectorProAction(vpCmd.VP_CMD_SHOW_BASIC_COMP, 0, 0, "")
            Application.DoEvents()

            If vp_Hwnd <> Hwnd_Destination_Container Then
                SetParent(vp_Hwnd, Hwnd_Destination_Container)
            End If

            MoveWindow(vp_Hwnd, Window_Left, Window_Top, Window_Width, Window_Height, 0)

        End If
    End Sub
    ''' <summary>
    ''' Detaches the window to the desktop for the advanced view. ShowWindow with 1 is
    ''' SW_SHOWNORMAL, and the title is then set through WM_SETTEXT.
    ''' </summary>
    Public Sub Engine_ShowAdvance()

        If Not IsNothing(p) Then
            VectorProAction(vpCmd.VP_CMD_SHOW_ADV, 0, 0, "")
            If vp_Hwnd <> 0 Then SetParent(vp_Hwnd, 0)

            VectorProAction(vpCmd.VP_CMD_SHOW, 0, 0, "")
            ShowWindow(vp_Hwnd, 1)
            SendMessageStr(vp_Hwnd, WM_SETTEXT, 0, "Vector Pro Advanced Mode")

        End If

    End Sub
    Public Sub Engine_Hide()
        If Not IsNothing(p) Then
            VectorProAction(vpCmd.VP_CMD_HIDE, 0, 0, "")
        End If

    End Sub
    ''' <summary>
    ''' Sends the exit command through VectorProAction, and p stays set. If the watchdog is still
    ''' enabled, its next tick starts the engine again, so clear tmrEngine_Enabled first to keep it
    ''' down.
    ''' </summary>
    Public Sub Engine_ShutDown()

        VectorProAction(vpCmd.VP_CMD_EXIT, 0, 0, "")

    End Sub
    Public Sub Engine_Calibrate()

        VectorProAction(vpCmd.VP_CMD_CALIBRATE, 0, 0, "")

    End Sub

    Public Sub Engine_FocusMode()
        VectorProAction(vpCmd.VP_CMD_FOCUS, 0, 0, "")
    End Sub

    Public Sub Engine_FocusModeCancel()

        VectorProAction(vpCmd.VP_CMD_FOCUS_CANCEL, 0, 0, "")

    End Sub
    Public Sub Engine_LoadShotImage(ByVal PathNameVPFile As String)
        ' The path travels in the LoadPathFile slot of the shared-memory command.
        VectorProAction(vpCmd.VP_CMD_LOAD_IMAGE_FILE, 0, 0, PathNameVPFile)

    End Sub
    Public Sub Engine_ReadInI()

        VectorProAction(vpCmd.VP_CMD_READ_INI, 0, 0, "")

    End Sub

    Public Sub Engine_ShowBasicBottomImage()
        VectorProAction(vpCmd.VP_CMD_SHOW_BASIC_BOT, 0, 0, "")
    End Sub

    Public Sub Engine_ShowBasicCompositeImage()

        VectorProAction(vpCmd.VP_CMD_SHOW_BASIC_COMP, 0, 0, "")

    End Sub

    Public Sub Engine_ShowBasicTopImage()
        VectorProAction(vpCmd.VP_CMD_SHOW_BASIC_TOP, 0, 0, "")
    End Sub

    Public Sub Engine_VP_WindowPosition(ByVal X As Integer, ByVal Y As Integer)
        ' X and Y travel as Param1 and Param2.
        VectorProAction(vpCmd.VP_CMD_WINDOW_POS, X, Y, "")
    End Sub
    Public Sub Engine_Show()
        VectorProAction(vpCmd.VP_CMD_SHOW, 0, 0, "")

    End Sub

End Class
