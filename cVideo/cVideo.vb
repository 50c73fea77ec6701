''' <summary>
''' The swing camera: shows the live picture of the camera chosen in frmDeviceSettings (whose
''' settings are kept in device.xml beside the program) and keeps its last PreRoll + ClipLength
''' seconds of frames. StartCapture waits ClipLength seconds, writes those frames, the clip around
''' the trigger, to VideoPath\capture2.avi and then raises status_update("Video Saved").
''' </summary>
Public Class cVideo
    Inherits UserControl

    Public Event status_update(ByVal msg As String)

    Private ReadOnly ic As New TIS.Imaging.ICImagingControl
    Private _preRoll As Double = 2
    Private _clipLength As Double = 1
    Private capture As Threading.Timer

    Public Sub New()
        ic.Dock = DockStyle.Fill
        Controls.Add(ic)
    End Sub

    Private ReadOnly Property DeviceFile As String
        Get
            Return Application.StartupPath & "\device.xml"
        End Get
    End Property

    ''' <summary>The folder of capture2.avi and of the students' files.</summary>
    Public ReadOnly Property VideoPath As String
        Get
            Return Application.StartupPath & "\StudentFiles"
        End Get
    End Property

    ''' <summary>Seconds of video kept from before StartCapture.</summary>
    Public Property PreRoll As Double
        Get
            Return _preRoll
        End Get
        Set(ByVal value As Double)
            _preRoll = value
            SetRingSize()
        End Set
    End Property

    ''' <summary>Seconds of video taken after StartCapture.</summary>
    Public Property ClipLength As Double
        Get
            Return _clipLength
        End Get
        Set(ByVal value As Double)
            _clipLength = value
            SetRingSize()
        End Set
    End Property

    Private Sub SetRingSize()
        ic.ImageRingBufferSize = CInt(Math.Ceiling((_preRoll + _clipLength) * ic.DeviceFrameRate))
    End Sub

    ''' <summary>True while the camera of the device file is not there.</summary>
    Public Property Dev_Lost As Boolean

    ''' <summary>Whether the last picture stays shown after LiveStop.</summary>
    Public Property ShowLastImage As Boolean
        Get
            Return ic.LiveShowLastBuffer
        End Get
        Set(ByVal value As Boolean)
            ic.LiveShowLastBuffer = value
        End Set
    End Property

    ''' <summary>AutoSize: the picture is stretched to the control; Normal: it is shown at its own size.</summary>
    Public Property SizeMode As RImage.SizeModeEnum
        Get
            Return If(ic.LiveDisplayDefault, RImage.SizeModeEnum.Normal, RImage.SizeModeEnum.AutoSize)
        End Get
        Set(ByVal value As RImage.SizeModeEnum)
            ic.LiveDisplayDefault = (value <> RImage.SizeModeEnum.AutoSize)
        End Set
    End Property

    Private Sub cVideo_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ic.LiveDisplayWidth = ClientSize.Width
        ic.LiveDisplayHeight = ClientSize.Height
    End Sub

    Public ReadOnly Property LiveVideoRunning As Boolean
        Get
            Return ic.LiveVideoRunning
        End Get
    End Property

    ''' <summary>Starts the camera of the device file; with none saved yet, the device settings are asked for first.</summary>
    Public Sub init()
        If Len(Dir(DeviceFile)) > 0 Then
            loadDevice()
        Else
            Dim settings As New frmDeviceSettings
            settings.SetRef(Me)
            settings.ShowDialog()
        End If
    End Sub

    ''' <summary>Opens the camera with the settings of the device file and starts the live picture.</summary>
    Public Sub loadDevice()
        If Len(Dir(DeviceFile)) = 0 Then Return
        ic.LoadDeviceStateFromFile(DeviceFile)
        Dev_Lost = Not ic.DeviceValid
        LiveStart()
    End Sub

    ''' <summary>Opens the camera of the device file again if it is not open.</summary>
    Public Sub chkDevice()
        If Not ic.DeviceValid AndAlso Len(Dir(DeviceFile)) > 0 Then ic.LoadDeviceStateFromFile(DeviceFile)
        Dev_Lost = Not ic.DeviceValid
    End Sub

    Public Sub LiveStart()
        If Not ic.DeviceValid Then Return
        SetRingSize()
        ic.LiveStart()
    End Sub

    Public Sub LiveStop()
        ic.LiveStop()
    End Sub

    ''' <summary>Stops the live picture and closes the camera, which frees its frames.</summary>
    Public Sub LiveStopReleaseMemory()
        ic.LiveStop()
        ic.Device = ""
    End Sub

    Public Sub resetDeviceFile()
        If Len(Dir(DeviceFile)) > 0 Then Kill(DeviceFile)
    End Sub

    ''' <summary>The camera keeps the last PreRoll + ClipLength seconds, so ClipLength seconds on they are the clip around now.</summary>
    Public Sub StartCapture()
        capture = New Threading.Timer(AddressOf SaveClip, Nothing, CInt(_clipLength * 1000), Threading.Timeout.Infinite)
    End Sub

    Private Sub SaveClip(ByVal state As Object)
        Dim msg As String = "Video Saved"
        Try
            ic.SaveRingBufferToFile(VideoPath & "\capture2.avi")
        Catch ex As Exception
            msg = ex.Message
        End Try
        BeginInvoke(New MethodInvoker(Sub() RaiseEvent status_update(msg)))
    End Sub
End Class
