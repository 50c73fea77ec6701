' Stand-in for the LEAD multimedia play control (the ActiveX control AxLTMMLib.AxltmmPlayCtrl and its
' LTMMLib types): a plain player of the clip files that the TIS.Imaging stand-in writes (their
' format is at the top of stubs/TIS.Imaging/ICImagingControl.vb). It runs, pauses, stops, steps and
' seeks a clip at the given Rate, passes each frame shown through the selected video processors in
' order, and raises StateChanged, TrackingSelectionChanged (the clip's frames) and
' TrackingPositionChanged (the frame shown). Positions are frame numbers. Only the members that this
' program calls; OcxState, the ActiveX control's saved properties, is kept as given.

Namespace Global.LTMMLib
    Public Enum ltmmPlay_State
        ltmmPlay_State_Stopped = 0
        ltmmPlay_State_Paused = 1
        ltmmPlay_State_Running = 2
    End Enum

    ''' <summary>A video processor: a filter by its name.</summary>
    Public Class ltmmProcessor
        Public ReadOnly Property FriendlyName As String
        Friend ReadOnly Filter As IFrameFilter

        Friend Sub New(ByVal name As String, ByVal filter As IFrameFilter)
            FriendlyName = name
            Me.Filter = filter
        End Sub
    End Class

    Public Class ltmmProcessors
        Friend ReadOnly List As New List(Of ltmmProcessor)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ltmmProcessor
            Get
                Return List(index)
            End Get
        End Property

        ''' <summary>Inserts the processor before index; -1 adds it at the end.</summary>
        Public Sub Add(ByVal processor As ltmmProcessor, ByVal index As Integer)
            List.Insert(If(index < 0, List.Count, index), processor)
        End Sub
    End Class
End Namespace

Namespace Global.AxLTMMLib
    Public Class _IltmmPlayCtrlEvents_StateChangedEvent
        Public state As Integer

        Public Sub New(ByVal state As Integer)
            Me.state = state
        End Sub
    End Class

    Public Class _IltmmPlayCtrlEvents_TrackingSelectionChangedEvent
        Public selStart, selEnd As Integer

        Public Sub New(ByVal selStart As Integer, ByVal selEnd As Integer)
            Me.selStart = selStart
            Me.selEnd = selEnd
        End Sub
    End Class

    Public Class _IltmmPlayCtrlEvents_TrackingPositionChangedEvent
        Public position As Integer

        Public Sub New(ByVal position As Integer)
            Me.position = position
        End Sub
    End Class

    Public Class AxltmmPlayCtrl
        Inherits Control
        Implements ISupportInitialize

        ' PROT_READ | PROT_WRITE; MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT (x86-64 Linux: the first 2 GB).
        Private Declare Function mmap Lib "libc" (ByVal addr As IntPtr, ByVal length As IntPtr, ByVal prot As Integer, ByVal flags As Integer, ByVal fd As Integer, ByVal offset As IntPtr) As IntPtr
        Private Declare Function munmap Lib "libc" (ByVal addr As IntPtr, ByVal length As IntPtr) As Integer

        Public Event StateChanged(ByVal sender As Object, ByVal e As _IltmmPlayCtrlEvents_StateChangedEvent)
        Public Event TrackingSelectionChanged(ByVal sender As Object, ByVal e As _IltmmPlayCtrlEvents_TrackingSelectionChangedEvent)
        Public Event TrackingPositionChanged(ByVal sender As Object, ByVal e As _IltmmPlayCtrlEvents_TrackingPositionChangedEvent)

        Public ReadOnly Property VideoProcessors As New ltmmProcessors
        Public ReadOnly Property SelectedVideoProcessors As New ltmmProcessors
        Public Property OcxState As AxHost.State

        Private _source As String = ""
        Private ReadOnly frames As New List(Of Byte())
        Private frameWidth, frameHeight, bitCount As Integer, fps As Single
        Private position As Integer
        Private buffer As IntPtr, bufferSize As Integer
        Private _state As ltmmPlay_State = ltmmPlay_State.ltmmPlay_State_Stopped
        Private _rate As Double = 1
        Private WithEvents clock As New Timer()

        Public Sub New()
            VideoProcessors.Add(New ltmmProcessor("LEAD Video Deinterlace Filter", New LMVDeinterlaceLib.LMVDeinterlace()), -1)
            VideoProcessors.Add(New ltmmProcessor("LEAD Video Callback Filter", New LMVCallbackLib.LMVCallback()), -1)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>512 + n: the filter of the n-th selected video processor.</summary>
        Public Function GetSubObject(ByVal id As Integer) As Object
            Return SelectedVideoProcessors(id - 512).Filter
        End Function

        ''' <summary>The clip played; setting it stops play and opens the clip ("" closes it).</summary>
        Public Property sourcefile As String
            Get
                Return _source
            End Get
            Set(ByVal value As String)
                [Stop]()
                frames.Clear()
                position = 0
                _source = ""
                If Len(value) > 0 Then
                    ' Only the stub's own format is read here: a file that does not begin with
                    ' "CLIP" throws InvalidDataException. The LEAD play control instead opens
                    ' common media files such as AVI through DirectShow.
                    Using r As New BinaryReader(File.OpenRead(value))
                        If New String(r.ReadChars(4)) <> "CLIP" Then Throw New InvalidDataException(value & " is not a clip")
                        frameWidth = r.ReadInt32()
                        frameHeight = r.ReadInt32()
                        bitCount = r.ReadInt32()
                        fps = r.ReadSingle()
                        For i As Integer = 1 To r.ReadInt32()
                            frames.Add(r.ReadBytes(r.ReadInt32()))
                        Next
                    End Using
                    _source = value
                End If
                RaiseEvent TrackingSelectionChanged(Me, New _IltmmPlayCtrlEvents_TrackingSelectionChangedEvent(0, Math.Max(0, frames.Count - 1)))
                RaiseEvent TrackingPositionChanged(Me, New _IltmmPlayCtrlEvents_TrackingPositionChangedEvent(0))
            End Set
        End Property

        Public Sub ResetSource()
            sourcefile = ""
        End Sub

        ''' <summary>1 is the clip's own speed.</summary>
        Public Property Rate As Double
            Get
                Return _rate
            End Get
            Set(ByVal value As Double)
                _rate = value
                If clock.Enabled Then clock.Interval = FrameTime()
            End Set
        End Property

        Private Function FrameTime() As Integer
            Return Math.Max(1, CInt(1000 / (fps * _rate)))
        End Function

        Private Sub SetState(ByVal state As ltmmPlay_State)
            If state = _state Then Return
            _state = state
            RaiseEvent StateChanged(Me, New _IltmmPlayCtrlEvents_StateChangedEvent(state))
        End Sub

        ''' <summary>Plays from the frame shown, or from the start when the end was reached.</summary>
        Public Sub Run()
            If frames.Count = 0 Then Return
            If position >= frames.Count - 1 Then ShowFrame(0)
            clock.Interval = FrameTime()
            clock.Start()
            SetState(ltmmPlay_State.ltmmPlay_State_Running)
        End Sub

        Public Sub Pause()
            clock.Stop()
            SetState(ltmmPlay_State.ltmmPlay_State_Paused)
        End Sub

        Public Sub [Stop]()
            clock.Stop()
            SetState(ltmmPlay_State.ltmmPlay_State_Stopped)
        End Sub

        Private Sub clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles clock.Tick
            If position < frames.Count - 1 Then ShowFrame(position + 1) Else [Stop]()
        End Sub

        Public Sub NextFrame()
            Pause()
            ShowFrame(position + 1)
        End Sub

        Public Sub PreviousFrame()
            Pause()
            ShowFrame(position - 1)
        End Sub

        Public Sub SeekStart()
            ShowFrame(0)
        End Sub

        Public Sub SeekEnd()
            ShowFrame(frames.Count - 1)
        End Sub

        Public Property CurrentFramePosition As Integer
            Get
                Return position
            End Get
            Set(ByVal value As Integer)
                ShowFrame(value)
            End Set
        End Property

        Public Property CurrentTrackingPosition As Integer
            Get
                Return position
            End Get
            Set(ByVal value As Integer)
                ShowFrame(value)
            End Set
        End Property

        ''' <summary>Unpacks the frame into the frame buffer and runs it through the selected processors.</summary>
        Private Sub ShowFrame(ByVal index As Integer)
            If frames.Count = 0 Then Return
            position = Math.Max(0, Math.Min(index, frames.Count - 1))
            Dim size As Integer = ((frameWidth * bitCount + 31) \ 32) * 4 * frameHeight
            If size > bufferSize Then
                If bufferSize > 0 Then munmap(buffer, New IntPtr(bufferSize))
                buffer = mmap(IntPtr.Zero, New IntPtr(size), 3, &H62, -1, IntPtr.Zero)
                If buffer = New IntPtr(-1) Then Throw New OutOfMemoryException()
                bufferSize = size
            End If
            Dim raw(size - 1) As Byte, got As Integer = 0
            Using z As New DeflateStream(New MemoryStream(frames(position)), CompressionMode.Decompress)
                Do
                    Dim n As Integer = z.Read(raw, got, size - got)
                    got += n
                    If n = 0 OrElse got = size Then Exit Do
                Loop
            End Using
            Marshal.Copy(raw, 0, buffer, size)
            For Each p As ltmmProcessor In SelectedVideoProcessors.List
                p.Filter.Process(buffer, frameWidth, frameHeight, bitCount, size)
            Next
            RaiseEvent TrackingPositionChanged(Me, New _IltmmPlayCtrlEvents_TrackingPositionChangedEvent(position))
        End Sub
    End Class
End Namespace
