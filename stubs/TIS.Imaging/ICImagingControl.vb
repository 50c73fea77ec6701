' Stand-in for the camera control TIS.Imaging.ICImagingControl and its FrameHandlerSink: a camera is
' a device that can't be had here. It offers one device whose live frames are drawn: a club head
' going round a swing once every two seconds, the frame number and the time it was taken. Live
' video runs at the device's frame rate on a thread of its own, as a camera delivers its frames; the
' control paints the newest one and keeps the last ImageRingBufferSize of them, which
' SaveRingBufferToFile writes as a clip. The device's settings are saved to and loaded from an XML
' file. Only the members that this program calls.
'
' The clip file, a format of this stand-in's own that the LeadtoolsMultimedia stand-in plays:
' "CLIP"; Int32 width, height and bits a pixel (24); Single frames a second; Int32 frame count; then
' for each frame, oldest first, Int32 length and the frame's rows, top row first, BGR, each padded
' to 4 bytes, compressed with Deflate.

Public Enum DeBayerModes
    Advanced
End Enum

Public Enum DeBayerStartPatterns
    BG
End Enum

Public Enum PathPositions
    Device
End Enum

''' <summary>The sink's settings; this stand-in hands every frame to the control's ring buffer.</summary>
Public Class FrameHandlerSink
    Public Property BufferCount As Integer
    Public Property SinkModeRunning As Boolean
    Public Property SnapMode As Boolean
End Class

Public Class Device
    Private ReadOnly serial As String
    Public ReadOnly Property Name As String

    Friend Sub New(ByVal name As String, ByVal serial As String)
        Me.Name = name
        Me.serial = serial
    End Sub

    Public Function GetSerialNumber(ByRef serialNumber As String) As Boolean
        serialNumber = serial
        Return True
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class ICImagingControl
    Inherits Control
    Implements ISupportInitialize

    Private Shared ReadOnly AllDevices() As Device = {New Device("Swing Camera", "31415926")}
    Private Shared ReadOnly Formats() As String = {"RGB24 (640x480)", "RGB24 (320x240)"}

    Private _device As Device
    Private _format As String = Formats(1)
    Private _rate As Single = 30
    Private _ringSize As Integer
    Private ReadOnly ring As New Queue(Of Byte())
    Private frameSize As Size
    Private shown As Bitmap
    Private liveThread As Thread
    Private running As Boolean

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        BackColor = Color.Black
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Public Property DeBayerMode As DeBayerModes
    Public Property DeBayerStartPattern As DeBayerStartPatterns
    Public Property OverlayBitmapPosition As PathPositions
    Public Property Sink As FrameHandlerSink
    Public Property SinkCompatibilityMode As Boolean
    ''' <summary>True: frames are painted at their own size; False: stretched to LiveDisplayWidth x LiveDisplayHeight.</summary>
    Public Property LiveDisplayDefault As Boolean = True
    Public Property LiveDisplayWidth As Integer
    Public Property LiveDisplayHeight As Integer
    ''' <summary>Whether the last frame stays painted after LiveStop.</summary>
    Public Property LiveShowLastBuffer As Boolean

    ''' <summary>How many of the newest frames are kept.</summary>
    Public Property ImageRingBufferSize As Integer
        Get
            Return _ringSize
        End Get
        Set(ByVal value As Integer)
            SyncLock ring
                _ringSize = value
                While ring.Count > value
                    ring.Dequeue()
                End While
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property Devices As Device()
        Get
            Return AllDevices
        End Get
    End Property

    ''' <summary>The open device's name, "" for none. Opening another stops live video and drops the frames kept.</summary>
    Public Property Device As String
        Get
            Return If(_device Is Nothing, "", _device.Name)
        End Get
        Set(ByVal value As String)
            LiveStop()
            _device = Array.Find(AllDevices, Function(d) d.Name = value)
            SyncLock ring
                ring.Clear()
                If shown IsNot Nothing Then shown.Dispose()
                shown = Nothing
            End SyncLock
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property DeviceValid As Boolean
        Get
            Return _device IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property LiveVideoRunning As Boolean
        Get
            Return running
        End Get
    End Property

    ' A camera has no analog video norm and a single input.
    Public ReadOnly Property VideoNormAvailable As Boolean = False
    Public ReadOnly Property VideoNorms As String() = {}
    Public Property VideoNorm As String = ""
    Public ReadOnly Property InputChannelAvailable As Boolean = False
    Public ReadOnly Property InputChannels As String() = {}
    Public Property InputChannel As String = ""

    Public ReadOnly Property VideoFormats As String()
        Get
            Return If(DeviceValid, Formats, New String() {})
        End Get
    End Property

    ''' <summary>One of VideoFormats; other values are ignored.</summary>
    Public Property VideoFormat As String
        Get
            Return _format
        End Get
        Set(ByVal value As String)
            If Array.IndexOf(Formats, value) >= 0 Then Restart(Sub() _format = value)
        End Set
    End Property

    Public ReadOnly Property DeviceFrameRateAvailable As Boolean
        Get
            Return DeviceValid
        End Get
    End Property

    Public ReadOnly Property DeviceFrameRates As Single() = {7.5, 15, 30}

    Public Property DeviceFrameRate As Single
        Get
            Return _rate
        End Get
        Set(ByVal value As Single)
            If value > 0 Then Restart(Sub() _rate = value)
        End Set
    End Property

    Public ReadOnly Property DeviceFlipVerticalAvailable As Boolean
        Get
            Return DeviceValid
        End Get
    End Property

    Public ReadOnly Property DeviceFlipHorizontalAvailable As Boolean
        Get
            Return DeviceValid
        End Get
    End Property

    Public Property DeviceFlipVertical As Boolean
    Public Property DeviceFlipHorizontal As Boolean

    ''' <summary>A change of the frames' size or rate restarts live video.</summary>
    Private Sub Restart(ByVal change As Action)
        Dim wasRunning As Boolean = running
        LiveStop()
        change()
        If wasRunning Then LiveStart()
    End Sub

    Public Sub LiveStart()
        If running OrElse _device Is Nothing Then Return
        Dim m As Match = Regex.Match(_format, "(\d+)x(\d+)")
        frameSize = New Size(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value))
        SyncLock ring
            ring.Clear()
        End SyncLock
        running = True
        liveThread = New Thread(AddressOf Live) With {.IsBackground = True}
        liveThread.Start()
    End Sub

    Public Sub LiveStop()
        If Not running Then Return
        running = False
        liveThread.Join()
        Invalidate()
    End Sub

    ''' <summary>Frame n is taken n / rate seconds after the start; one the computer is too slow for is dropped.</summary>
    Private Sub Live()
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Dim started As Date = Date.Now
        Dim n As Integer = 0
        Using font As New Font(FontFamily.GenericSansSerif, frameSize.Height / 20.0F)
            While running
                Dim wait As Integer = CInt(n * 1000 / _rate - clock.ElapsedMilliseconds)
                If wait > 0 Then Thread.Sleep(wait)
                Keep(DrawFrame(n, started.AddSeconds(n / _rate), font))
                n = Math.Max(n + 1, CInt(Math.Floor(clock.Elapsed.TotalSeconds * _rate)))
            End While
        End Using
    End Sub

    Private Function DrawFrame(ByVal n As Integer, ByVal taken As Date, ByVal font As Font) As Bitmap
        Dim w As Integer = frameSize.Width, h As Integer = frameSize.Height
        ' 32 bits a pixel: under Mono (libgdiplus) a 24-bit image drawn over the whole of a
        ' double-buffered control leaves it black. The clip keeps 24 (Keep).
        Dim frame As New Bitmap(w, h, PixelFormat.Format32bppRgb)
        Using g As Graphics = Graphics.FromImage(frame), shaft As New Pen(Color.Silver, h / 100.0F)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Color.FromArgb(24, 72, 40))
            Dim angle As Double = Math.PI * n / _rate
            Dim hands As New PointF(w / 2.0F, h * 0.45F)
            Dim head As New PointF(hands.X + CSng(h * 0.35 * Math.Sin(angle)), hands.Y + CSng(h * 0.35 * Math.Cos(angle)))
            g.DrawLine(shaft, hands, head)
            g.FillEllipse(Brushes.Gold, head.X - h / 30.0F, head.Y - h / 30.0F, h / 15.0F, h / 15.0F)
            g.DrawString("Frame " & n, font, Brushes.White, 4, 4)
            g.DrawString(taken.ToString("HH:mm:ss.fff"), font, Brushes.White, 4, h - font.Height - 4)
        End Using
        If DeviceFlipHorizontal Then frame.RotateFlip(RotateFlipType.RotateNoneFlipX)
        If DeviceFlipVertical Then frame.RotateFlip(RotateFlipType.RotateNoneFlipY)
        Return frame
    End Function

    ''' <summary>Puts the frame, packed, in the ring buffer and shows it.</summary>
    Private Sub Keep(ByVal frame As Bitmap)
        Dim stride As Integer = ((frame.Width * 24 + 31) \ 32) * 4
        Dim raw(stride * frame.Height - 1) As Byte
        Dim bits As BitmapData = frame.LockBits(New Rectangle(Point.Empty, frame.Size), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        For y As Integer = 0 To frame.Height - 1
            Marshal.Copy(IntPtr.Add(bits.Scan0, y * bits.Stride), raw, y * stride, stride)
        Next
        frame.UnlockBits(bits)
        Dim packed As New MemoryStream()
        Using z As New DeflateStream(packed, CompressionLevel.Fastest)
            z.Write(raw, 0, raw.Length)
        End Using
        SyncLock ring
            ring.Enqueue(packed.ToArray())
            While ring.Count > _ringSize
                ring.Dequeue()
            End While
            If shown IsNot Nothing Then shown.Dispose()
            shown = frame
        End SyncLock
        Try
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate))
        Catch ex As InvalidOperationException
            ' The window went away meanwhile.
        End Try
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        SyncLock ring
            If shown Is Nothing OrElse Not (running OrElse LiveShowLastBuffer) Then Return
            If LiveDisplayDefault Then
                e.Graphics.DrawImage(shown, 0, 0, shown.Width, shown.Height)
            Else
                e.Graphics.DrawImage(shown, 0, 0, LiveDisplayWidth, LiveDisplayHeight)
            End If
        End SyncLock
    End Sub

    ''' <summary>Writes the frames kept, oldest first, as a clip file (the format is at the top of this file).</summary>
    Public Sub SaveRingBufferToFile(ByVal fileName As String)
        SyncLock ring
            Using w As New BinaryWriter(File.Create(fileName))
                w.Write("CLIP".ToCharArray())
                w.Write(frameSize.Width)
                w.Write(frameSize.Height)
                w.Write(24)
                w.Write(_rate)
                w.Write(ring.Count)
                For Each packed As Byte() In ring
                    w.Write(packed.Length)
                    w.Write(packed)
                Next
            End Using
        End SyncLock
    End Sub

    Public Sub SaveDeviceStateToFile(ByVal fileName As String)
        Dim state As XElement = <device name=<%= Device %> videoformat=<%= _format %> framerate=<%= _rate %>
                                    flipv=<%= DeviceFlipVertical %> fliph=<%= DeviceFlipHorizontal %>/>
        state.Save(fileName)
    End Sub

    ''' <summary>Opens the device that the file names, if it is there, with the file's settings.</summary>
    Public Sub LoadDeviceStateFromFile(ByVal fileName As String)
        Dim state As XElement = XElement.Load(fileName)
        Device = state.@name
        VideoFormat = state.@videoformat
        DeviceFrameRate = CSng(Val(state.@framerate))
        DeviceFlipVertical = CBool(state.@flipv)
        DeviceFlipHorizontal = CBool(state.@fliph)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then LiveStop()
        MyBase.Dispose(disposing)
    End Sub
End Class
