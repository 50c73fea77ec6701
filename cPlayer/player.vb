' Wraps a multimedia play control and an annotation viewer in one control, so a host can play,
' step and seek video while drawing annotations on the viewer. The constructor runs initPlayer,
' which sets up annotation automation on the viewer, adds the deinterlace and callback video
' processors, and gives the Callback object a reference back to this control. Before a new source
' is set, the callback receiver is detached and the annotations and viewer image are cleared, then
' the receiver is reattached; playFile and the setPlayerFile setter share that sequence.
' Play-control events are passed on to the host as this control's own events.
Imports LeadTools.Annotations
Imports System.ComponentModel

Public Class player
    'VIdeo Position Events
    Public Event VideoSliderPos(ByVal pos As Int64)
    ''' <summary>
    ''' Raised from TrackingSelectionChanged with the control's selection start and end passed
    ''' through as given.
    ''' </summary>
    Public Event VideoTrackingSelectionChanged(ByVal SelStart As Int64, ByVal SelEnd As Int64)

    ''' <summary>
    ''' Created once in setup_automation; the tool, mode, stamp, clear, save and load members below
    ''' all go through this manager or the automation built on it.
    ''' </summary>
    Private annAutomationManager As AnnAutomationManager
    Private automation As AnnAutomation
    ''' <summary>
    ''' Obtained from the play control in add_callback; setting its ReceiveProcObj to Nothing or to
    ''' lmvMyCallBkPlay switches callback delivery off and on.
    ''' </summary>
    Private lmvCallBkPlay As LMVCallbackLib.ILMVCallback
    ''' <summary>
    ''' A single receiver created with the control and reused across source changes; initPlayer
    ''' points its main at this control.
    ''' </summary>
    Private lmvMyCallBkPlay As New Callback()
    Private LMVDeinterlace As LMVDeinterlaceLib.LMVDeinterlace

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because setup needs Player1 and _viewer to exist.
        initPlayer()
    End Sub

    Public Sub clearAnnotation()
        clear_window_Click()
    End Sub
    'Public API
    Public Sub initPlayer()
        LeadTools.RasterSupport.Unlock(CType(0, LeadTools.RasterSupportType), "YOUR_UNLOCK_KEY")
        ' Set before the processors are added, so the receiver already has its owner when
        ' add_callback attaches it.
        lmvMyCallBkPlay.main = Me
        ' Automation is attached first; the deinterlace processor is then selected before the
        ' callback processor, which fixes their order in SelectedVideoProcessors.
        setup_automation()
        add_deinterlace()
        add_callback()
    End Sub


    Private Sub setup_automation()
        annAutomationManager = New AnnAutomationManager
        annAutomationManager.CreateDefaultObjects()
        annAutomationManager.ShowTextObjectsPropertiesDialogAfterDraw = False
        Dim aObj As AnnAutomationObject

        Dim aPen As AnnPen
        For Each aObj In annAutomationManager.Objects
            aObj.UseRotateControlPoints = True
            ' The ids tested here are the same ones line_tool and circle_tool select, so both
            ' tools draw with a yellow 3-pixel pen.
            If aObj.Id = -4 _
                OrElse aObj.Id = -2 Then

                aPen = New AnnPen(Color.Yellow, New AnnLength(3, AnnUnit.Pixel))
                aObj.Object.Pen = aPen
            End If

            If aObj.Id = 0 Then
                aObj.EditDesignerType = GetType(AnnNewGroupEditDesigner)
            End If
        Next

        ' Binds the automation to _viewer; annotations drawn or loaded later live in
        ' automation.Container.
        automation = New AnnAutomation(annAutomationManager, Me._viewer)

        automation.Active = True

    End Sub

    Private Sub add_callback()
        Dim count As Long = 0
        Dim index As Integer = 0
        Try
            count = Me.Player1.VideoProcessors.Count

            ' The search runs index from 0 to count minus 2 and stops at the first friendly-name
            ' match. With no match the loop ends with index equal to count minus 1, so the last
            ' processor in the list is the one added.
            For index = 0 To (count - 1) - 1
                If "LEAD Video Callback Filter" = Me.Player1.VideoProcessors.Item(index).FriendlyName Then
                    Exit For
                End If
            Next

            Me.Player1.SelectedVideoProcessors.Add(Me.Player1.VideoProcessors.Item(index), -1)

            ' Any failure in the search, selection or sub-object lookup is shown in a message box
            ' and setup continues.
            lmvCallBkPlay = Me.Player1.GetSubObject(513)
            lmvCallBkPlay.ReceiveProcObj = lmvMyCallBkPlay

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Sub add_deinterlace()
        Dim count As Long = 0
        Dim index As Integer = 0
        Try

            count = Me.Player1.VideoProcessors.Count

            ' Same search as add_callback: first friendly-name match, or the last list entry when
            ' none matches.
            For index = 0 To (count - 1) - 1
                If "LEAD Video Deinterlace Filter" = Me.Player1.VideoProcessors.Item(index).FriendlyName Then
                    Exit For
                End If
            Next

            Me.Player1.SelectedVideoProcessors.Add(Me.Player1.VideoProcessors.Item(index), -1)

            LMVDeinterlace = Me.Player1.GetSubObject(512)
            LMVDeinterlace.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub set_automation_mode(ByVal mode As String)

        Try
            ' Only the exact lowercase string "design" selects Design mode; any other value,
            ' including an empty string, selects Run.
            If mode = "design" Then
                annAutomationManager.UserMode = AnnUserMode.Design
            Else
                annAutomationManager.UserMode = AnnUserMode.Run
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    'Public API
    Public Sub ResetPlayer()
        Player1.ResetSource()
    End Sub
    'Public API
    Public Sub add_stamp()

        Dim path As String
        ' The stamp picture is read from test.jpg in the application's startup folder;
        ' Image.FromFile throws if it is missing, and nothing here catches that.
        path = Application.StartupPath & "/test.jpg"

        Dim annStamp As AnnStampObject
        Dim annPicture As AnnPicture

        annStamp = New AnnStampObject()
        annPicture = New AnnPicture(System.Drawing.Image.FromFile(path))
        annPicture.TransparentMode = AnnPictureTransparentMode.None
        annPicture.TransparentColor = Color.Black
        annStamp.Picture = annPicture
        ' Placed at the top-left corner, 50 by 50 pixels; the Refresh call repaints the viewer so
        ' it shows at once.
        annStamp.Bounds = New AnnRectangle(0, 0, 50, 50, AnnUnit.Pixel)
        automation.Container.Objects.Add(annStamp)
        _viewer.Refresh()

    End Sub

    'Public API
    Public Sub line_tool()
        annAutomationManager.CurrentObjectId = -2

    End Sub
    'Public API
    Public Sub circle_tool()
        annAutomationManager.CurrentObjectId = -4
    End Sub

    'Public API
    Public Sub Clear_Player()
        _viewer.Image = Nothing


    End Sub
    'Public API
    Public Sub clear_window_Click()
        Try
            ' Selecting all and deleting empties the container; errors are shown instead of
            ' thrown, so callers in a teardown sequence carry on.
            automation.SelectAll()
            automation.Delete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    'Public API
    Public Sub PlayerShotDown()
        Player1.Stop()

        clear_window_Click()
        ' Detaching the receiver and letting DoEvents handle pending messages comes before the
        ' viewer image is cleared.
        lmvCallBkPlay.ReceiveProcObj = Nothing
        Application.DoEvents()

        _viewer.Image = Nothing

    End Sub

    'Player API
    Public Sub playFile(ByVal SourceFile As String)
        Player1.Stop()

        clear_window_Click()
        lmvCallBkPlay.ReceiveProcObj = Nothing
        Application.DoEvents()

        _viewer.Image = Nothing

        ' The source is set while the receiver is detached, and the receiver is reattached only
        ' after that, just before rate and Run.
        Player1.sourcefile = SourceFile
        lmvCallBkPlay.ReceiveProcObj = lmvMyCallBkPlay
        Player1.Rate = 1
        Player1.Run()


    End Sub

    ''' <summary>
    ''' Sets the rate without starting playback; Player_Rate does the same through a property.
    ''' </summary>
    Public Sub Set_Player_PlayBack_Rate(Optional ByVal Rate As Double = 1)
        Player1.Rate = Rate
    End Sub
    Public Property Player_Rate() As Double
        Get

            Return Player1.Rate
        End Get
        Set(ByVal value As Double)
            Player1.Rate = value
        End Set

    End Property

    Public Property setPlayerFile() As String
        Get

            Return Player1.sourcefile
        End Get
        Set(ByVal value As String)

            ' Nothing and an empty string are ignored silently, keeping the current source.
            If IsNothing(value) Then
                'ignore
                Return
            End If

            If value = "" Then
                'ignore
                Return
            End If

            ' Dir returns an empty string when no matching file exists, so only an existing path
            ' gets past this check. Unlike playFile, the setter loads the source and resets the
            ' rate to 1 without calling Run.
            If Len(Dir(value, FileAttribute.Normal)) > 0 Then
                Player1.Stop()

                clear_window_Click()
                lmvCallBkPlay.ReceiveProcObj = Nothing
                Application.DoEvents()

                _viewer.Image = Nothing


                Player1.sourcefile = value
                lmvCallBkPlay.ReceiveProcObj = lmvMyCallBkPlay
                Player1.Rate = 1
            Else
                MsgBox("Error: SetPlayerFile: Video File not found")
            End If
        End Set

    End Property
    Public Sub StepBackVideo()
        ' Each transport method returns early while no source is set, so the control is never
        ' asked to move with nothing loaded.
        If Player1.sourcefile = "" Then
            Return
        End If
        Player1.PreviousFrame()
    End Sub

    Public Sub StepForwardVideo()
        If Player1.sourcefile = "" Then
            Return
        End If
        Player1.NextFrame()
    End Sub

    Public Sub SeekEndVideo()
        If Player1.sourcefile = "" Then
            Return
        End If
        Player1.SeekEnd()
    End Sub

    Public Sub SeekStartVideo()
        If Player1.sourcefile = "" Then
            Return
        End If

        Player1.SeekStart()
    End Sub
    Public Sub pauseVideo()
        If Player1.sourcefile = "" Then
            Return
        End If
        Player1.Pause()
    End Sub
    Public Sub ReplayVideo()
        If Player1.sourcefile = "" Then
            Return
        End If

        Player1.Rate = 1
        Player1.Run()
    End Sub

    Public Sub ReplayVideo_HalfSpeed()

        If Player1.sourcefile = "" Then
            Return
        End If

        Player1.Rate = 0.5
        Player1.Run()
    End Sub
    ''' <summary>
    ''' With no argument this plays at 0.5, the same as ReplayVideo_HalfSpeed.
    ''' </summary>
    Public Sub ReplayVideo_EnterSpeed(Optional ByVal Speed As Double = 0.5)

        If Player1.sourcefile = "" Then
            Return
        End If

        Player1.Rate = Speed
        Player1.Run()
    End Sub

    Public Sub StopVideo()
        If Player1.sourcefile = "" Then
            Return
        End If
        Player1.Stop()
    End Sub
    Public Sub ShowVideoFrame(ByVal frame As Integer)
        If Player1.sourcefile = "" Then
            Return
        End If
        ' Sets a frame number, while SetVideoPlayPosition sets a tracking position and reports
        ' errors in a message box.
        Player1.CurrentFramePosition = frame
    End Sub
    Public Sub SetVideoPlayPosition(ByVal pos As Integer)
        If Player1.sourcefile = "" Then
            Return
        End If

        Try
            Player1.CurrentTrackingPosition = pos

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub SaveAnnotation(Optional ByVal fileName As String = "")

        Try
            Dim objAnnCodecs As New AnnCodecs()
            'create file dialogbox
            Dim fileDlg As New SaveFileDialog
            'set annotation save file filter
            If Len(Trim(fileName)) = 0 Then
                fileDlg.Filter = "Annotation files (*.ann)|*.ann|All files (*.*)|*.*"

                'if user choose file to save
                If fileDlg.ShowDialog() = DialogResult.OK Then
                    'save file
                    objAnnCodecs.Save(fileDlg.FileName, automation.Container, AnnCodecsFormat.Text, 1, AnnCodecsSavePageMode.Overwrite)
                End If
            Else
                ' Writes the whole container as page 1 in text format, overwriting that page.
                objAnnCodecs.Save(fileName, automation.Container, AnnCodecsFormat.Text, 1, AnnCodecsSavePageMode.Overwrite)
            End If

        Catch ex As Exception
            MsgBox("Save Annotation Error: " & vbCrLf & ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Loads into page 1 of the same container that SaveAnnotation writes, replacing what was drawn
    ''' before.
    ''' </summary>
    Public Sub LoadAnnotation(Optional ByVal fileName As String = "")
        Try
            ' Existing annotations are cleared just before a file is loaded, so a cancelled dialog
            ' keeps them; a load that fails leaves the window empty.
            'create file dialogbox
            Dim fileDlg As New OpenFileDialog
            'create new AnnCodecs object
            Dim objAnnCodecs As New AnnCodecs()
            'set Annotation open file filter
            If Len(Trim(fileName)) = 0 Then
                fileDlg.Filter = "Annotation files (*.ann)|*.ann|All files (*.*)|*.*"

                'if user choose file to open 
                If (fileDlg.ShowDialog() = DialogResult.OK) Then
                    clear_window_Click()
                    'open annotation file
                    objAnnCodecs.Load(fileDlg.FileName, automation.Container, 1)
                End If
            Else
                clear_window_Click()
                'open annotation file
                objAnnCodecs.Load(fileName, automation.Container, 1)
            End If

            'repaint the window with the new loaded annotation
            _viewer.Refresh()

        Catch ex As Exception
            MsgBox("Load Annotation Error: " & vbCrLf & ex.Message)
        End Try

    End Sub

    Private Sub Player1_TrackingSelectionChanged(sender As Object, e As AxLTMMLib._IltmmPlayCtrlEvents_TrackingSelectionChangedEvent) Handles Player1.TrackingSelectionChanged
        RaiseEvent VideoTrackingSelectionChanged(e.selStart, e.selEnd)
    End Sub

    Private Sub Player1_TrackingPositionChanged(sender As Object, e As AxLTMMLib._IltmmPlayCtrlEvents_TrackingPositionChangedEvent) Handles Player1.TrackingPositionChanged
        RaiseEvent VideoSliderPos(e.position)
    End Sub

    Private Sub player_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub


    Private Sub player_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the viewer the same size as the control on every resize.
        _viewer.Height = Me.Height
        _viewer.Width = Me.Width
    End Sub

    Public Event Player_StateChanged(ByVal State As String)

    Private Sub Player1_StateChanged(sender As Object, e As AxLTMMLib._IltmmPlayCtrlEvents_StateChangedEvent) Handles Player1.StateChanged

        ' Only paused, running and stopped are mapped, to "Pause", "Running" and "Stopped"; any
        ' other state raises no event.
        Select Case e.state
            Case LTMMLib.ltmmPlay_State.ltmmPlay_State_Paused
                RaiseEvent Player_StateChanged("Pause")
                Exit Select
            Case LTMMLib.ltmmPlay_State.ltmmPlay_State_Running
                RaiseEvent Player_StateChanged("Running")
                Exit Select
            Case LTMMLib.ltmmPlay_State.ltmmPlay_State_Stopped
                RaiseEvent Player_StateChanged("Stopped")
                Exit Select
        End Select

    End Sub
End Class
