''' <summary>
''' Stand-in for vpProcess.exe, the program of the launch monitor's camera (a device that can't be
''' had here). Like the engine it shares the memory "VectorProIF" (vData's SharedMemory) with the
''' client and tells it of each step with the registered message "vpMsg", broadcast with the status
''' in lParam. It says it is connected (firmware 4), then takes the shots given on its standard
''' input, one a line: ball speed (ft/s), launch angle, side angle (degrees, + = right), back spin
''' and side spin (rpm, + = hook), e.g. "220 12 2 3000 -600". For each it posts 301 (tee off),
''' writes the ball figures and blank images in its folder, and posts 303 (analysis complete); a
''' ball speed of 0 is a shot where no ball was seen, posted as 302 (analysis terminated).
''' After the client's command to load a shot's image, the next line is that image analysed again
''' from the user's two clicks: the same shot, its update number raised, posted as 303 alone.
''' It runs until the client's exit command; show and hide set its window's visible flag, the
''' other commands are acknowledged.
''' </summary>
Module Engine
    Private Declare Function CreateFileMapping Lib "kernel32" Alias "CreateFileMappingA" (ByVal hFile As IntPtr, ByVal lpAttributes As IntPtr, ByVal flProtect As Integer, ByVal sizeHigh As Integer, ByVal sizeLow As Integer, ByVal lpName As String) As IntPtr
    Private Declare Function MapViewOfFile Lib "kernel32" (ByVal hMapping As IntPtr, ByVal access As UInteger, ByVal offHigh As UInteger, ByVal offLow As UInteger, ByVal bytes As UInteger) As IntPtr
    Private Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal name As String) As Integer
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer

    Private Const HWND_BROADCAST As Integer = &HFFFF
    Private Const VP_CMD_NONE As Integer = &H1000, VP_CMD_EXIT As Integer = &H1001, VP_CMD_SET_TRIGGER As Integer = &H101C
    Private Const VP_CMD_SHOW As Integer = &H1005, VP_CMD_HIDE As Integer = &H1006, VP_CMD_LOAD_IMAGE_FILE As Integer = &H1019

    ' Offsets in the mapping. The client writes the command fields (cmd to paramStr); the engine
    ' owns the rest, from ops to the end.
    Private Const CMD As Integer = 0, PARAM1 As Integer = 8, PARAM2 As Integer = 12
    Private Const OPS As Integer = 144, VISIBLE As Integer = 156, CONNECTED As Integer = 160, SHOT_NUM As Integer = 224, UPDATE_NUM As Integer = 228
    Private Const SPEED_FPS As Integer = 232, SPEED_MPH As Integer = 240, V_ANGLE As Integer = 248, S_ANGLE As Integer = 256
    Private Const TOTAL_SPIN As Integer = 264, SPIN_AXIS As Integer = 272, BACK_SPIN As Integer = 280, SIDE_SPIN As Integer = 288
    Private Const FIRM_MAJOR As Integer = 440, TRIGGER_DEFAULT As Integer = 456, TRIGGER_LEVEL As Integer = 460, TRIGGER_GAIN As Integer = 464

    ' The engine's fields, kept here and written whole: a client's command writes its own, maybe
    ' stale, copy of them into the mapping.
    Private Const OWN As Integer = OPS
    Private ReadOnly fields(536 - OWN - 1) As Byte
    Private ReadOnly busy As New Object
    Private view As IntPtr
    Private vpMsg As Integer
    Private imageLoaded As Boolean

    Sub Main()
        ' An earlier run's values stay in the memory: every field of the engine is written now.
        view = MapViewOfFile(CreateFileMapping(New IntPtr(-1), IntPtr.Zero, 4, 0, 5414900, "VectorProIF"), 2, 0, 0, 0)
        vpMsg = RegisterWindowMessage("vpMsg")
        SetInteger(OPS, &H2001) ' VP_OPS_WAITING
        SetInteger(CONNECTED, 1)
        SetInteger(FIRM_MAJOR, 4)
        SetInteger(TRIGGER_DEFAULT, 1)
        WriteFields()
        Post(&H131) ' VP_OPS_VPRO_CONNECTED
        Dim commands As New Thread(AddressOf TakeCommands)
        commands.IsBackground = True
        commands.Start()
        Dim line As String = Console.ReadLine()
        Do Until line Is Nothing
            Shoot(line)
            line = Console.ReadLine()
        Loop
        commands.Join()
    End Sub

    ''' <summary>One shot: tee off, the figures and images, then the analysis.</summary>
    Private Sub Shoot(ByVal line As String)
        Dim v() As String = line.Split(New Char() {" "c, ","c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        If v.Length = 0 Then Return
        If v.Length <> 5 Then
            Console.Error.WriteLine("vpProcess: a shot is ball speed, launch angle, side angle, back spin, side spin: " & line)
            Return
        End If
        Dim speed As Double = Val(v(0)), back As Double = Val(v(3)), side As Double = Val(v(4))
        ' A command given before this line is taken first.
        TakeCommand()
        Dim again As Boolean = imageLoaded
        imageLoaded = False
        If Not again Then Post(&H12D) ' VP_OPS_TEE_OFF
        If speed > 0 Then
            SyncLock busy
                If again Then
                    SetInteger(UPDATE_NUM, BitConverter.ToInt32(fields, UPDATE_NUM - OWN) + 1)
                Else
                    SetInteger(SHOT_NUM, BitConverter.ToInt32(fields, SHOT_NUM - OWN) + 1)
                    SetInteger(UPDATE_NUM, 0)
                End If
                SetDouble(SPEED_FPS, speed)
                SetDouble(SPEED_MPH, speed * 3600 / 5280)
                SetDouble(V_ANGLE, Val(v(1)))
                SetDouble(S_ANGLE, Val(v(2)))
                SetDouble(TOTAL_SPIN, Math.Sqrt(back * back + side * side))
                SetDouble(SPIN_AXIS, Math.Atan2(side, back) * 180 / Math.PI)
                SetDouble(BACK_SPIN, back)
                SetDouble(SIDE_SPIN, side)
                WriteFields()
            End SyncLock
        End If
        For Each name As String In New String() {"vpComp.bmp", "vpCompOverlay.bmp", "vpProcess.bmp"}
            Using image As New Bitmap(160, 120, PixelFormat.Format24bppRgb)
                image.Save(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), ImageFormat.Bmp)
            End Using
        Next
        Post(If(speed > 0, &H12F, &H12E)) ' VP_OPS_ANALYSIS_COMPLETE, VP_OPS_ANALYSIS_TERMINATED
        ' The client reads the figures when it handles 303, and takes 2 s or more over a shot.
        Thread.Sleep(3000)
    End Sub

    Private Sub TakeCommands()
        Do
            TakeCommand()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Looks for the client's command, acts on it and sets it back to none.</summary>
    Private Sub TakeCommand()
        Dim command As Integer
        SyncLock busy
            command = Marshal.ReadInt32(view, CMD)
            If command = VP_CMD_NONE Then Return
            If command = VP_CMD_EXIT Then SetInteger(CONNECTED, 0)
            If command = VP_CMD_SHOW Or command = VP_CMD_HIDE Then SetInteger(VISIBLE, If(command = VP_CMD_SHOW, 1, 0))
            If command = VP_CMD_LOAD_IMAGE_FILE Then imageLoaded = True
            If command = VP_CMD_SET_TRIGGER Then
                ' Level 0 and gain 0 are the default trigger.
                SetInteger(TRIGGER_LEVEL, Marshal.ReadInt32(view, PARAM1))
                SetInteger(TRIGGER_GAIN, Marshal.ReadInt32(view, PARAM2))
                SetInteger(TRIGGER_DEFAULT, If(Marshal.ReadInt32(view, PARAM1) = 0 And Marshal.ReadInt32(view, PARAM2) = 0, 1, 0))
            End If
            WriteFields()
            Marshal.WriteInt32(view, CMD, VP_CMD_NONE)
        End SyncLock
        If command = VP_CMD_EXIT Then Environment.Exit(0)
    End Sub

    Private Sub SetInteger(ByVal offset As Integer, ByVal value As Integer)
        BitConverter.GetBytes(value).CopyTo(fields, offset - OWN)
    End Sub

    Private Sub SetDouble(ByVal offset As Integer, ByVal value As Double)
        BitConverter.GetBytes(value).CopyTo(fields, offset - OWN)
    End Sub

    Private Sub WriteFields()
        Marshal.Copy(fields, 0, view + OWN, fields.Length)
    End Sub

    Private Sub Post(ByVal status As Integer)
        PostMessage(New IntPtr(HWND_BROADCAST), vpMsg, IntPtr.Zero, New IntPtr(status))
    End Sub
End Module
