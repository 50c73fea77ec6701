' Links this program to a separate analysis process through a named block of shared memory that
' both sides read and write as one fixed-layout record. StartFileMapping must run first: it
' creates or opens the mapping, maps a view, copies the block into the managed SharedMemory object
' and records the shot, update and image counters as baselines. VectorProAction then writes a
' command and its parameters by copying the whole record back to the view. UpdateDataFromvpProcess
' refreshes the local copy, and Status_Update_Msg turns status codes into Mem_status_update
' events. The constructor registers a window message id, exposed through vpMsgId, and creates a
' frmMsg that is given a reference to this object.
Imports System.Runtime.InteropServices
Friend Class VectorProLink
    ''' <summary>
    ''' Passing this handle value as hFile to CreateFileMapping backs the mapping with the system
    ''' paging file rather than a disk file, so the block exists only as named shared memory.
    ''' </summary>
    Private Const INVALID_HANDLE_VALUE As Integer = -1
    Private Const PAGE_READWRITE As Integer = 4

    ''' <summary>
    ''' RegisterWindowMessage returns the same id for the same string in every process on the
    ''' desktop, so both sides agree on a message number without sharing a constant.
    ''' </summary>
    Private Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer
    Public Declare Function CreateFileMapping Lib "kernel32" Alias "CreateFileMappingA" (ByVal hFile As IntPtr, ByVal lpAttributes As IntPtr, ByVal flProtect As Integer, ByVal dwMaximumSizeHigh As Integer, ByVal dwMaximumSizeLow As Integer, ByVal lpName As String) As IntPtr
    ''' <summary>
    ''' Called with access 2 (FILE_MAP_WRITE) and a length of 0, which maps the whole mapping from
    ''' its start.
    ''' </summary>
    Public Declare Function MapViewOfFile Lib "Kernel32.dll" (ByVal hFileMappingObject As IntPtr, ByVal dwDesiredAccess As UInteger, ByVal dwFileOffsetHigh As UInteger, ByVal dwFileOffsetLow As UInteger, ByVal dwNumberOfBytesToMap As UInteger) As IntPtr

    ''' <summary>
    ''' The mapping handle and the base address of its view; both stay IntPtr.Zero until
    ''' StartFileMapping runs.
    ''' </summary>
    Private hFile As IntPtr
    Private mFile As IntPtr

    ''' <summary>
    ''' Local copy of the shared record; every read or write moves the whole record at once.
    ''' </summary>
    Public VectorProMem As New SharedMemory()

    ''' <summary>
    ''' Values written to the cmd field of the shared record; there is no value for &amp;H100F.
    ''' </summary>
    Public Enum Cmd
        VP_CMD_NONE = &H1000	'// no command
        VP_CMD_EXIT = &H1001
        VP_CMD_CALIBRATE = &H1002
        VP_CMD_READ_INI = &H1003
        VP_CMD_READ_TRUELEVEL = &H1004
        VP_CMD_SHOW = &H1005
        VP_CMD_HIDE = &H1006
        VP_CMD_SHOW_BASIC_BOT = &H1007
        VP_CMD_SHOW_BASIC_TOP = &H1008
        VP_CMD_SHOW_BASIC_COMP = &H1009
        VP_CMD_SHOW_ADV = &H100A
        VP_CMD_SHOW_MFG = &H100B
        VP_CMD_FOCUS = &H100C
        VP_CMD_FOCUS_CANCEL = &H100D
        VP_CMD_WINDOW_POS = &H100E

        VP_CMD_TLCAL_NORMAL = &H1010
        VP_CMD_TLCAL_HANDLE = &H1011
        VP_CMD_TLCAL_CONNDOWN = &H1012
        VP_CMD_TLCAL_CONNUP = &H1013
        VP_CMD_TLCAL_FACEDOWN = &H1014
        VP_CMD_TLCAL_FACEUP = &H1015
        VP_CMD_TLCAL_START = &H1016
        VP_CMD_TLCAL_WRITE = &H1017
        VP_CMD_RESET_FRAME_CNT = &H1018

        VP_CMD_LOAD_IMAGE_FILE = &H1019
        VP_CMD_PROCESS_CUR_IMAGE = &H101A
        VP_CMD_GET_IMAGE = &H101B
        VP_CMD_SET_TRIGGER = &H101C
        VP_CMD_SHOW_SC = &H101D
        VP_CMD_TRIGGERUNIT = &H101E
        VP_CMD_SHOW_PRODCON = &H101F
    End Enum


    ''' <summary>
    ''' Codes handled by Status_Update_Msg; VP_OPS_WAITING, VP_OPS_FOCUS_MODE and
    ''' VP_OPS_VPRO_COMPIMAGEREADY have no Case there and raise no event.
    ''' </summary>
    Public Enum Status
        VP_OPS_WAITING = &H2001

        VP_OPS_TEE_OFF = &H12D ' Tee_Off
        VP_OPS_ANALYSIS_COMPLETE = &H12F '// Process Completed Normally
        VP_OPS_ANALYSIS_TERMINATED = &H12E '// Process Completed Normally With Error
        VP_OPS_FOCUS_MODE = &H2005

        VP_OPS_VPRO_TOPIMAGEREADY = &HC9
        VP_OPS_VPRO_BOTTOMIMAGEREADY = &HCA
        VP_OPS_VPRO_COMPIMAGEREADY = &HCB
        VP_OPS_VPRO_ALLIMAGEREADY = &HCD
        VP_OPS_VPRO_CONNECTED = &H131
        VP_OPS_VPRO_DISCONNECTED = &H132
        VP_OPS_VPRO_FOCUSMODE_ENDED = &H133
        VP_CALIBRATE_SUCCESS = &H192
        VP_CALIBRATE_ERROR = &H193
    End Enum

    Public Enum vpError
        VECTORPRO_OK = &H3000
        VECTORPRO_NO_CAMERA = &H3001
        VECTORPRO_CALIB_ERROR = &H3002
        VECTORPRO_NO_CAL = &H3003
        VP_ERR_INVALID_TL_CAL = &H3004
        VP_ERR_INVALID_IMAGE_FILE = &H3005
    End Enum

    Public Enum Connect
        VP_NOT_CONNECTED = 0
        VP_CONNECTED = 1
    End Enum

    ''' <summary>
    ''' Each warning is a separate power of two, so several can be OR-ed into the warnings field;
    ''' for example 9 = 1 + 8 means poor ball contrast and low ball quality.
    ''' </summary>
    Public Enum vpWarnings
        VP_WARN_NONE = 0
        vpWarn_Poor_Ball_Contrast = 1
        vpWarn_Uneven_Illumination = 2
        vpWarn_Too_Far_Away = 4
        vpWarn_Low_Ball_Quality = 8
        vpWarn_To_Close = 16
        vpWarn_To_Far = 32
        vpWarn_No_Planes = 64
        vpWarn_Low_Planes = 128
        vpWarn_Speed_Out_Of_Range = 256
        vpWarn_VAngle_Out_Of_Range = 512
        vpWarn_SAngle_Out_Of_Range = 1024
    End Enum

    ''' <summary>
    ''' Must follow StartFileMapping, because the record is written to mFile without checking it;
    ''' Param1, Param2 and the path default to 0, 0 and an empty string.
    ''' </summary>
    Public Sub VectorProAction(ByVal Command As Cmd, Optional ByVal Param1 As Integer = 0, Optional ByVal Param2 As Integer = 0, Optional ByVal LoadPathFile As String = "")
        ' The whole structure is written back below, so the analysis process's fields are read
        ' fresh first; result stays as the caller set it.
        Dim result As Integer = VectorProMem.result
        UpdateDataFromvpProcess()
        VectorProMem.result = result
        VectorProMem.cmd = Command
        VectorProMem.Param1 = Param1
        VectorProMem.Param2 = Param2
        ' Pads the path with spaces to 127 characters and adds a null, giving exactly the 128
        ' characters paramStr must hold; "C:\a.bmp" (8 characters) gets 119 spaces. A path longer
        ' than 127 characters makes the argument to Space negative, which raises an exception.
        VectorProMem.paramStr = CType(LoadPathFile & Space(127 - Len(LoadPathFile)) + vbNullChar, Char())
        ' Writes the whole structure: the command fields and the analysis process's as just read.
        Marshal.StructureToPtr(VectorProMem, mFile, True)
    End Sub

    ''' <summary>
    ''' Reads the local copy, so it shows the other process's value only after a refresh.
    ''' </summary>
    Public ReadOnly Property CurrCommand() As Integer
        Get
            Return VectorProMem.cmd
        End Get
    End Property

    ''' <summary>
    ''' Counter baselines taken when mapping starts; Status_Update_Msg moves the shot and update
    ''' ones forward.
    ''' </summary>
    Private ShotNumLast As Integer = 0
    Private UpdateNumLast As Integer = 0
    Private ImageNumLast As Integer = 0


    ''' <summary>
    ''' The fixed mapping name makes whichever process creates the block first and the other one
    ''' share it, because CreateFileMapping opens an existing mapping of the same name. The default
    ''' Size is passed as the low 32 bits of the maximum size.
    ''' </summary>
    Public Sub StartFileMapping(Optional ByVal Size As Integer = 5414900)
        hFile = CreateFileMapping(INVALID_HANDLE_VALUE, IntPtr.Zero, PAGE_READWRITE, 0, Size, "VectorProIF")
        ' map into current proces memory
        mFile = MapViewOfFile(hFile, 2, 0, 0, 0)

        ' now update view of shared memory
        Marshal.PtrToStructure(mFile, VectorProMem)
        ' Taking the counters now means later values are compared against the block's state when
        ' the link opened, not against zero.
        ShotNumLast = VectorProMem.ShotNum
        UpdateNumLast = VectorProMem.UpdateNum
        ImageNumLast = VectorProMem.ImageNum

        ' Polling is switched on only once the view exists.
        tmrData.Enabled = True

    End Sub


    Public Event Mem_status_update(ByVal msg_OPS As String, ByVal TwoClick As Boolean)
    Public Property PollEnabled() As Boolean
        Get
            Return tmrData.Enabled
        End Get
        Set(ByVal value As Boolean)
            tmrData.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Visual Basic runs the field initializers before this body, so tmrData already exists here
    ''' and the -22 default of msgId is overwritten.
    ''' </summary>
    Public Sub New()
        tmrData.Enabled = False
        tmrData.Interval = 100
        msgId = RegisterWindowMessage("vpMsg")
        Dim inifile As String
        inifile = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) + "\Bratetec\VectorPro\VectorPro.ini"

        ' A missing key gives "", and Val("") is 0, so the message window stays hidden unless the
        ' key holds a non-zero number.
        showVPMsgs = IIf(Val(Trim(ini.GetIniKeyValue(inifile, "StartUp", "ShowVPMsgs", ""))) = 0, False, True)

        Dim f As New frmMsg
        f.SetRef(Me)
        If showVPMsgs = False Then
            ' When hidden, the form is placed off-screen and shown then hidden so its window is
            ' created without being seen.
            f.Left = -2000
            f.Top = -2000
            f.Show()
            f.Hide()
        Else
            f.Left = 0
            f.Top = 0
            f.Width = 300
            f.Height = 385

            f.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

            f.Show()
        End If
    End Sub

    Private msgId As Integer = -22
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread; the constructor sets its interval to 100
    ''' ms.
    ''' </summary>
    Private WithEvents tmrData As New System.Windows.Forms.Timer()
    Friend ReadOnly Property vpMsgId() As Integer
        Get
            Return msgId
        End Get
    End Property
    Friend showVPMsgs As Boolean = False

    Friend Sub UpdateDataFromvpProcess()
        ' Replaces every local field, including a command set by VectorProAction but not yet seen
        ' as written. Until the view is mapped (no engine started) the local fields stay as they are.
        If mFile <> IntPtr.Zero Then Marshal.PtrToStructure(mFile, VectorProMem)
    End Sub
    Private f As VectorData.frmMsg
    ''' <summary>
    ''' Used only by the constructor to read the startup setting.
    ''' </summary>
    Private ini As New cFileIni

    ''' <summary>
    ''' Maps each handled status code to a Mem_status_update event. TwoClickExit is True only for
    ''' VP_OPS_ANALYSIS_COMPLETE when a fresh read shows UpdateNum above zero.
    ''' </summary>
    Friend Sub Status_Update_Msg(ByVal msg As Status)
        Dim TwoClickExit As Boolean = False

        Select Case msg
            Case Status.VP_OPS_TEE_OFF
                RaiseEvent Mem_status_update(Status.VP_OPS_TEE_OFF, TwoClickExit)

            Case Status.VP_OPS_ANALYSIS_COMPLETE
                ' ShotNumLast is taken from the local copy before the re-read, so it keeps the
                ' shot number as it was before this refresh. The re-read has no Zero check, so the
                ' view must already be mapped.
                ShotNumLast = VectorProMem.ShotNum
                Marshal.PtrToStructure(mFile, VectorProMem)
                ' For example, UpdateNum 3 gives TwoClickExit True and UpdateNumLast 3; UpdateNum
                ' 0 raises the event with False and leaves UpdateNumLast unchanged.
                If VectorProMem.UpdateNum > 0 Then
                    TwoClickExit = True
                    UpdateNumLast = VectorProMem.UpdateNum
                    RaiseEvent Mem_status_update(Status.VP_OPS_ANALYSIS_COMPLETE, TwoClickExit)
                    TwoClickExit = False
                Else
                    RaiseEvent Mem_status_update(Status.VP_OPS_ANALYSIS_COMPLETE, TwoClickExit)
                End If

            Case Status.VP_OPS_ANALYSIS_TERMINATED
                ' No re-read here, so ShotNumLast takes the value from the last refresh.
                ShotNumLast = VectorProMem.ShotNum
                RaiseEvent Mem_status_update(Status.VP_OPS_ANALYSIS_TERMINATED, TwoClickExit)

            Case Status.VP_CALIBRATE_ERROR
                RaiseEvent Mem_status_update(Status.VP_CALIBRATE_ERROR, TwoClickExit)

            Case Status.VP_CALIBRATE_SUCCESS
                RaiseEvent Mem_status_update(Status.VP_CALIBRATE_SUCCESS, TwoClickExit)

            Case Status.VP_OPS_VPRO_CONNECTED
                RaiseEvent Mem_status_update(Status.VP_OPS_VPRO_CONNECTED, TwoClickExit)

            Case Status.VP_OPS_VPRO_DISCONNECTED
                RaiseEvent Mem_status_update(Status.VP_OPS_VPRO_DISCONNECTED, TwoClickExit)
            Case Status.VP_OPS_VPRO_FOCUSMODE_ENDED
                RaiseEvent Mem_status_update(Status.VP_OPS_VPRO_FOCUSMODE_ENDED, TwoClickExit)

            Case Status.VP_OPS_VPRO_BOTTOMIMAGEREADY
                RaiseEvent Mem_status_update(Status.VP_OPS_VPRO_BOTTOMIMAGEREADY, TwoClickExit)
            Case Status.VP_OPS_VPRO_TOPIMAGEREADY
                RaiseEvent Mem_status_update(Status.VP_OPS_VPRO_TOPIMAGEREADY, TwoClickExit)
            Case Status.VP_OPS_VPRO_ALLIMAGEREADY
                RaiseEvent Mem_status_update(Status.VP_OPS_VPRO_ALLIMAGEREADY, TwoClickExit)
        End Select
    End Sub

    ''' <summary>
    ''' A class rather than a Structure because Marshal.PtrToStructure(IntPtr, Object) fills only
    ''' instances of formatted classes. Sequential layout fixes each field's offset by declaration
    ''' order and size (Integer 4 bytes, Double 8, Char arrays by SizeConst), so reordering or
    ''' resizing any field shifts every field after it. This layout must match the other process's
    ''' record.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class SharedMemory
        Public cmd As Integer
        Public result As Integer
        Public Param1 As Integer
        Public Param2 As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> _
        Public paramStr() As Char

        Public ops As Integer
        ''' <summary>
        ''' Status values kept as Integer fields in the shared record.
        ''' </summary>
        Public err, warnings, visible, connected, calibrated, trueLevelOK As Integer
        Public WindowWidth, WindowHeight As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=21)> _
         Public Serial() As Char
        '//	the true level values that the camera analyzer sees
        Public TrueLevelTilt, TrueLevelRot As Double
        ' // step 1 data
        Public ShotNum, UpdateNum As Integer

        ' // top data
        Public SpeedFPS, SpeedMPH, VAngle, SAngle As Double

        '// last two click step 2 data
        Public TotalSpin, SpinAxis, BackSpin, SideSpin, RifleSpin As Double
        Public ClubSpeedFPS, ClubSpeedMPH, EffectiveLoft, AngleOfAttack, AngleOfFace, AngleOfPath As Double
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
         Public ValidScore() As Char
        Public PTI, LE, PPI, AvgDistance As Double
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> _
         Public SpinAlgorithm() As Char
        Public ProcessingTime As Double
        Public AbsDate As Integer
        Public HiResSeconds, DataFrame0Time, DataFrame1Time As Double
        Public Firm_Major, Firm_Minor, Firm_Fix, Firm_Special As Integer
        Public Trigger_DefaultFlag, Trigger_Level, Trigger_Gain As Integer
        Public LensAlignment_XBot, LensAlignment_YBot, LensAlignment_XTop, LensAlignment_YTop, LensAlignment_DiamBot, LensAlignment_DiamTop As Integer

        ''' <summary>
        ''' ImageNum is the counter recorded as ImageNumLast when mapping starts.
        ''' </summary>
        Public ImageNum, Width, Height As Integer '// image data
        Public BotBrightnessForeground, BotBrightnessBackground, BotBrightnessOverall, BotFrameCount As Integer
        Public TopBrightnessForeground, TopBrightnessBackground, TopBrightnessOverall, TopFrameCount As Integer
    End Class
End Class

Namespace My.Resources
    ''' <summary>
    ''' Strongly typed access to the strings in the VectorData.Resource1 resources; each property
    ''' looks one string up by its key in the chosen culture.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class Resource1

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' The manager is created on first use and then reused.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VectorData.Resource1", GetType(Resource1).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' While this is Nothing, GetString uses the current UI culture.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        ''' <summary>
        ''' GetString returns Nothing if the key is not found in the resources.
        ''' </summary>
        Friend Shared ReadOnly Property Ball_edge_quality_low() As String
            Get
                Return ResourceManager.GetString("Ball_edge_quality_low", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ball_to_far() As String
            Get
                Return ResourceManager.GetString("Ball_to_far", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ball_too_close() As String
            Get
                Return ResourceManager.GetString("Ball_too_close", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ball_too_far() As String
            Get
                Return ResourceManager.GetString("Ball_too_far", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Check_ball_speed() As String
            Get
                Return ResourceManager.GetString("Check_ball_speed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Check_contrast() As String
            Get
                Return ResourceManager.GetString("Check_contrast", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Check_Launch_angle() As String
            Get
                Return ResourceManager.GetString("Check_Launch_angle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Check_side_angle() As String
            Get
                Return ResourceManager.GetString("Check_side_angle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Uneven_illumination() As String
            Get
                Return ResourceManager.GetString("Uneven_illumination", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
