''' <summary>
''' Walks every descendant window of a given window handle and swaps captions that exactly match a
''' fixed set of English labels for strings from the JPNvpProcess resources. SetTextJpn hands
''' WindowEnumProc to EnumChildWindows as a callback. The callback reads each window's caption
''' through the ANSI GetWindowTextA and passes any non-empty caption to SetJpn, which picks the
''' replacement by caption. The new text is written through the wide-character SetWindowTextW. No
''' state is kept between calls.
''' </summary>
Public Class cTextJpn
    ''' <summary>
    ''' Returns the number of characters copied into lpString, or 0 when the window has no caption
    ''' or the call fails.
    ''' </summary>
    Declare Function GetWindowText Lib "user32" Alias _
        "GetWindowTextA" (ByVal hWnd As Integer, _
        ByVal lpString As String, ByVal nMaxCount As Integer) _
        As Integer

    ''' <summary>
    ''' Declared Unicode so the Japanese resource text reaches the window without being narrowed to
    ''' the ANSI code page.
    ''' </summary>
    Declare Unicode Function SetWindowTextWjpn Lib "user32" Alias "SetWindowTextW" (ByVal hWnd As Integer, ByVal lpString As String) As Integer
    ''' <summary>
    ''' Matches the callback shape EnumChildWindows expects; returning False from it would stop the
    ''' enumeration early.
    ''' </summary>
    Public Delegate Function WindowEnumDelegate( _
ByVal hWnd As IntPtr, _
ByVal lParam As Integer) As Boolean

    Declare Function EnumChildWindows Lib "user32.dll" ( _
ByVal hwnd As IntPtr, _
ByVal del As WindowEnumDelegate, _
ByVal lParam As Integer) As Integer


    Private Function WindowEnumProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
        ' The 256-character buffer lets at most 255 characters come back. Longer captions arrive
        ' cut short and so match no case in SetJpn.
        Dim sTextCaption As String = Space(256), iLen As Integer
        Dim sText As String = ""

        iLen = GetWindowText(hwnd, sTextCaption, 256)
        If iLen > 0 Then
            ' Mid is 1-based and drops the space padding. For example, a button reading "Top"
            ' gives iLen 3, and Mid(sTextCaption, 1, 3) yields "Top".
            sText = Mid(sTextCaption, 1, iLen)
            If sText.Length > 0 Then
                SetJpn(hwnd, sText)
            End If
        End If
        ' Always True, so every descendant window is visited whether or not its caption was
        ' replaced.
        Return True
        End Function
    ''' <summary>
    ''' Captions not listed are left unchanged. Labels such as "&amp;Focus" keep their ampersand
    ''' because GetWindowText returns the raw caption with its mnemonic marker. Two cases map to
    ''' differently named resources: "E&amp;xit" maps to Exit_Application and "Default" maps to
    ''' DefaultSensitivity.
    ''' </summary>
    Private Sub SetJpn(ByVal hWnd As Integer, ByVal sCaption As String)
        Select Case sCaption
            Case "Cal OK"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Cal_OK)
            Case "Composite"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Composite)
            Case "Top"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Top)
            Case "Bottom"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Bottom)
            Case "Brightness"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Brightness)
            Case "Trigger Settings"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Trigger_Settings)
            Case "Shot Data"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Shot_Data)
            Case "Options"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Options)
            Case "Sensitivity"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Sensitivity)
            Case "High"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.High)
            Case "Medium"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Medium)
            Case "Low"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Low)
            Case "Level"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Level)
            Case "Gain"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Gain)
            Case "Delay"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Delay)
            Case "Fast"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Fast)
            Case "Slow"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Slow)
            Case "Speed (MPH):"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.SpeedMPH)
            Case "Speed (fps):"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Speedfps)
            Case "Back spin:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Back_spin)
            Case "Side spin:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Side_spin)
            Case "Launch angle:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Launch_angle)
            Case "Side angle:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Side_angle)
            Case "Processing:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Processing)
            Case "Score:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Score)
            Case "Mono"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Mono)
            Case "Edges"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Edges)
            Case "Marks"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Marks)
            Case "Plane"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Plane)
            Case "&Hi Contrast"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Hi_Contrast)
            Case "&Focus"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Focus)
            Case "Clear Count"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Clear_Count)
            Case "Load Image"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Load_Image)
            Case "Save Image"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Save_Image)
            Case "&Calibrate Lens"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Calibrate_Lens)
            Case "Connected"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Connected)
            Case "Frames:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Frames)
            Case "Rate:"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Rate)
            Case "E&xit"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.Exit_Application)
            Case "Default"
                SetWindowTextWjpn(hWnd, My.Resources.JPNvpProcess.DefaultSensitivity)
        End Select
    End Sub

    ''' <summary>
    ''' hWnd is the parent whose child windows are relabelled. The parent's own caption is not
    ''' visited.
    ''' </summary>
    Public Sub SetTextJpn(ByVal hWnd As Integer)
        Dim procCallback As WindowEnumDelegate

        ' The delegate is a local, which is enough because EnumChildWindows finishes all callbacks
        ' before it returns.
        procCallback = New WindowEnumDelegate(AddressOf WindowEnumProc)
        ' The lParam value 1 is not read by WindowEnumProc, and the return value of
        ' EnumChildWindows is discarded.
        EnumChildWindows(hWnd, procCallback, 1)

    End Sub



End Class
