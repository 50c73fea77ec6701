' Hosts a practice-range view in which a LEADTOOLS viewer shows a range picture, an annotation
' stamp marks the pin, and ball flights from the native asFlight library are drawn as dots onto a
' base image. InitializePractice must run first: it builds the annotation automation that
' AddPracticeStamp needs and the codecs that LoadPracticeImage and showPracticeImage load with.
' GetPlotData runs one flight, plots every trajectory point through MapRangeToScreen, saves the
' picture to two practice paths and shows one of them. plotLine fills pt, a table from screen row
' to downrange distance in the chosen unit, and GetPlotData reads that table at the flag's row to
' report the distance to the pin. The flag position and trackbar value are shared through the
' PracticeStamp section of the INI file; they are written on drag or mouse leave and read back on
' load and whenever the file watcher fires.
Imports Leadtools
Imports Leadtools.WinForms
Imports Leadtools.Codecs
Imports Leadtools.Annotations
Imports System.Drawing.Drawing2D
Imports System.Math

Public Class cPractice
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Native entry points into asFlight.dll. GetPlotData calls asUpdateParameters and then
    ''' asFlight with speed, launch, back spin, side spin and side angle, in that order;
    ''' getFlightData then reads the resulting trajectory.
    ''' </summary>
    Public Declare Function asFlight Lib "asFlight.dll" (ByVal v As Double, ByVal a As Double, ByVal b As Double, ByVal s As Double, ByVal sa As Double) As Integer
    Public Declare Function asSaveFlight Lib "asFlight.dll" (ByRef fname As String) As Boolean
    Public Declare Function asGetVersion Lib "asFlight.dll" () As String
    Public Declare Function asGetFlightFt Lib "asFlight.dll" (ByRef cdr As Double, ByRef col As Double, ByRef tdr As Double, ByRef tol As Double, ByRef roll As Double, ByRef alt As Double, ByRef t As Double) As Boolean
    Public Declare Function asGetFlightYd Lib "asFlight.dll" (ByRef cdr As Double, ByRef col As Double, ByRef tdr As Double, ByRef tol As Double, ByRef roll As Double, ByRef alt As Double, ByRef t As Double) As Boolean
    Public Declare Function asGetWeather Lib "asFlight.dll" (ByRef a As Double, ByRef t As Double, ByRef h As Double, ByRef b As Double, ByRef s As Double, ByRef d As Double) As Boolean
    Public Declare Function asSetWeather Lib "asFlight.dll" (ByVal a As Double, ByVal t As Double, ByVal h As Double, ByVal b As Double, ByVal s As Double, ByVal d As Double) As Boolean
    ''' <summary>
    ''' Each trajectory getter fills a caller-supplied Double array up to the given capacity.
    ''' getFlightData uses the return value of the downrange call as the number of points to draw.
    ''' </summary>
    Public Declare Function asGetTrajectoryDRFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
    Public Declare Function asGetTrajectoryOLFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
    Public Declare Function asGetTrajectoryAltFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
    Public Declare Function asUpdateParameters Lib "asFlight.dll" () As Integer

    Dim codecs As RasterCodecs
    Private WithEvents automation As Leadtools.Annotations.AnnAutomation
    Private annAutomationManager As Leadtools.Annotations.AnnAutomationManager

    Dim _codecs As RasterCodecs
    Dim annVideoFileName As String

    ''' <summary>
    ''' All flag and trackbar settings pass through this reader and writer, under the PracticeStamp
    ''' section of the file named by VectorProINI.
    ''' </summary>
    Friend INI As New cFileIni
    Dim FlagPosX As Integer
    Dim FlagPosY As Integer
    Friend VectorProINI As String = "VectorPro.ini"
    Private currBackGroundImage As String = ""
    ''' <summary>
    ''' Holds the monitor count as it was when the control was constructed. UBound is zero-based, so
    ''' one screen gives 1.
    ''' </summary>
    Private TotalScreens As Integer = UBound(Screen.AllScreens) + 1

    Private _CodecPath As String

    Dim res As New My.Resources.JapaneseRes
    Dim resImage As New My.Resources.Resource1

    Dim gPic As Drawing.Image
    Dim gPracticePathNameBase As String
    Dim gPracticePathName As String
    Dim gPracticePathName2 As String
    Dim gImageBasePathName As String
    Dim totalDist As Double
    ''' <summary>
    ''' Indexed by screen row: entry r holds the downrange distance, in distUnit, that plotLine
    ''' mapped to row r. Its 2002 slots cover rows 0 through 2001.
    ''' </summary>
    Friend pt(2001) As Integer
    Dim speedUnit As String = ""
    Dim distUnit As String = ""
    Private _StartupPath As String = ""
    Dim BallColor As Color
    Dim stamp2 As AnnStampObject
    Dim ImageWidth As Integer = 0
    Dim ImageHeight As Integer = 0
    Dim _lCarryOfflineTag As Double
    ''' <summary>
    ''' Chooses which saved practice image showPracticeImage loads. A value of 2 picks the second
    ''' path and any other value picks the first.
    ''' </summary>
    Private CurrentMonitor As Integer = 1
    ''' <summary>
    ''' GetPlotData reads a number from this text with Val and checks whether the text contains
    ''' "Left" to decide the pin's side.
    ''' </summary>
    Friend stampPos As String

    Dim LastRotX As Double
    Dim LastRotY As Double
    ''' <summary>
    ''' Both start at 10000, so the first plotted dot replaces them. After that they keep the
    ''' smallest row and column drawn, which GetPlotData uses to place the info label.
    ''' </summary>
    Dim YMin As Integer = 10000
    Dim XMin As Integer = 10000
    Dim TrackBar As Integer
    ''' <summary>
    ''' The downrange distance, in the same units as the trajectory, about which MapRangeToScreen
    ''' turns each ground point.
    ''' </summary>
    Private RangeViewOriginDr As Double = 300

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        RasterSupport.Unlock(RasterSupportType.Annotations, "YOUR_LEADTOOLS_UNLOCK_KEY")

        ' The drag handler is attached here by hand instead of through a Handles clause.
        AddHandler picOvr.MouseMove, AddressOf picOvr_MouseMove
    End Sub

    Public Property Current_Monitor() As Integer
        Get
            Return CurrentMonitor
        End Get
        Set(ByVal Value As Integer)
            CurrentMonitor = Value

        End Set
    End Property
    Public Property SizeMode() As Leadtools.WinForms.RasterViewerSizeMode
        Get
            Return picOvr.SizeMode
        End Get
        Set(ByVal Value As Leadtools.WinForms.RasterViewerSizeMode)
            If IsNothing(Value) Then Return
            picOvr.SizeMode = Value

        End Set
    End Property
    Public Property StartupPath() As String
        Get
            Return _StartupPath
        End Get
        Set(ByVal Value As String)
            _StartupPath = Value

        End Set
    End Property
    ''' <summary>
    ''' Builds the annotation tools bound to picOvr. It must run before AddPracticeStamp, which adds
    ''' its stamp to automation.Container.
    ''' </summary>
    Private Sub setup_automation()
        annAutomationManager = New Leadtools.Annotations.AnnAutomationManager()
        annAutomationManager.CreateDefaultObjects()
        annAutomationManager.ShowTextObjectsPropertiesDialogAfterDraw = False

        Dim annoAutomation1 As Leadtools.Annotations.AnnAutomationObject
        For Each annoAutomation1 In annAutomationManager.Objects
            annoAutomation1.UseRotateControlPoints = True
            ' Only the objects with these two ids get a yellow 5-pixel pen; every object gets
            ' rotate control points.
            If annoAutomation1.Id = -4 OrElse annoAutomation1.Id = -2 Then
                Dim pen As New AnnPen(Color.Yellow, New AnnLength(5, AnnUnit.Pixel))
                CType(annoAutomation1.Object, AnnDrawable).Pen = pen
            End If
            If annoAutomation1.Id = 0 Then
                annoAutomation1.EditDesignerType = GetType(AnnNewGroupEditDesigner)
            End If
        Next

        automation = New Leadtools.Annotations.AnnAutomation(annAutomationManager, picOvr)
        automation.Active = True

    End Sub
    ''' <summary>
    ''' For monitor 1, the picture is first stretched to the control's size, overlaid with
    ''' images\frame.gif, and written back over the same file before the viewer loads it. Other
    ''' monitor values load the file unchanged.
    ''' </summary>
    Public Sub LoadPracticeImage(ByVal file As String, ByVal monitor As Integer)
        If IsNothing(file) Then Return
        Try
            If monitor = 1 Then

                'to avoide the lock on file, create another image, draw the already lock image on it
                'remember this is just a workaround
                Dim srcImage As System.Drawing.Image

                srcImage = Drawing.Image.FromFile(file)
                ImageWidth = srcImage.Width
                ImageHeight = srcImage.Height

                Dim img As New System.Drawing.Bitmap(Me.Width, Me.Height)
                Dim igc As Drawing.Graphics = Drawing.Graphics.FromImage(img)

                igc.DrawImage(srcImage, 0, 0, img.Width + 1, img.Height + 1)
                Using frame As System.Drawing.Image = System.Drawing.Image.FromFile(Me.StartupPath & "\images\frame.gif")
                    igc.DrawImage(frame, 0, 0, img.Width + 1, img.Height + 1)
                End Using

                srcImage.Dispose()
                srcImage = Nothing
                igc.Dispose()

                picOvr.Image = Nothing
                Dim tmp As String = ""
                Dim ext As String = ""
                ' Mid is one-based, so starting at LastIndexOf+1 keeps the dot. For example,
                ' "C:\r\range.jpg" gives ".jpg", and tmp becomes "C:\r\tmpImage.jpg".
                ext = Mid(file, file.LastIndexOf(".") + 1)
                tmp = Mid(file, 1, file.LastIndexOf("\") + 1) & "tmpImage" & ext

                img.SetResolution(72, 72)
                img.Save(tmp)
                img.Dispose()
                img = Nothing

                ' Copies the resized, framed copy over the source, so later loads of the file see
                ' the frame.
                FileCopy(tmp, file)

            End If

            picOvr.Image = codecs.Load(file)

            ' A missing key reads as "" and Val gives 0. The trackbar is set before plotLine runs
            ' because its value shifts every row that MapRangeToScreen returns.
            TrackBar = CInt(Val(INI.GetIniKeyValue(VectorProINI, "PracticeStamp", "TrackBar", "")))
            tBar.Value = TrackBar

            ' Rebuilds the row-to-distance table for the current control size and trackbar.
            plotLine()

        Catch ex As Exception
            MsgBox("Error: LoadPractice " & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace & vbCrLf & vbCrLf & _
            "File: " & file)
        End Try
    End Sub
    ''' <summary>
    ''' Shows whichever of the two saved practice images CurrentMonitor selects; codecs must already
    ''' exist from InitializePractice.
    ''' </summary>
    Public Sub showPracticeImage(ByVal monitor As Integer)
        Try
            If monitor = 2 Then
                picOvr.Image = codecs.Load(gPracticePathName2)
            Else
                picOvr.Image = codecs.Load(gPracticePathName)
            End If
            picOvr.Refresh()
        Catch ex As Exception
            MsgBox("ShowPraticeImage Error: " & ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Sub
    ''' <summary>
    ''' Persists the pin point that picOvr_MouseMove keeps updated during a drag.
    ''' </summary>
    Public Sub SaveFlagPosition()

        INI.WriteIniKeyValue(VectorProINI, "PracticeStamp", "FlagPosX", CStr(FlagPosX))
        INI.WriteIniKeyValue(VectorProINI, "PracticeStamp", "FlagPosY", CStr(FlagPosY))

    End Sub
    Public Property FlagPos_X() As Integer
        Get
            Return FlagPosX
        End Get
        Set(ByVal Value As Integer)
            FlagPosX = Value
        End Set
    End Property
    Public Property FlagPos_Y() As Integer
        Get
            Return FlagPosY
        End Get
        Set(ByVal Value As Integer)
            FlagPosY = Value

        End Set
    End Property
    ''' <summary>
    ''' The stamp is 100 wide and 50 tall, with its bottom-centre on the flag point. For
    ''' FlagPosX=400 and FlagPosY=300, the bounds are (350,250,100,50). Stored INI values replace
    ''' the current position only when they are non-blank.
    ''' </summary>
    Public Sub AddPracticeStamp()
        Dim flagStamp As New Leadtools.Annotations.AnnStampObject
        stamp2 = flagStamp

        Dim stampPic As New Leadtools.Annotations.AnnPicture(My.Resources.Resource1.revflagpole)
        stampPic.TransparentMode = AnnPictureTransparentMode.None
        stampPic.TransparentColor = Color.Black

        flagStamp.Picture = stampPic
        flagStamp.NameBackColor = Color.White

        Dim sx As String = INI.GetIniKeyValue(VectorProINI, "PracticeStamp", "FlagPosX", "")
        If Len(Trim(sx)) > 0 Then
            FlagPosX = CInt(Val(sx))
        End If

        Dim syy As String = INI.GetIniKeyValue(VectorProINI, "PracticeStamp", "FlagPosY", "")
        If Len(Trim(syy)) > 0 Then
            FlagPosY = CInt(Val(syy))
        End If

        flagStamp.Bounds = New AnnRectangle(CSng(FlagPosX - 50), CSng(FlagPosY - 50), 100, 50, AnnUnit.Pixel)
        automation.Container.Objects.Add(flagStamp)

        picOvr.Refresh()
        updateflagposition()

    End Sub
    Public Property Title_Location_Top() As Integer
        Get
            Return lTitle.Top
        End Get
        Set(ByVal Value As Integer)
            If IsNothing(lTitle.Top) Then Return
            lTitle.Top = Value
        End Set
    End Property
    Public Property Title_Location_Left() As Integer
        Get
            Return lTitle.Left
        End Get
        Set(ByVal Value As Integer)
            If IsNothing(lTitle.Left) Then Return
            lTitle.Left = Value
        End Set
    End Property

    ''' <summary>
    ''' Turning the timer off and then on restarts its interval from zero.
    ''' </summary>
    Private Sub StartTimer()
        Timer1.Enabled = False
        Timer1.Enabled = True
    End Sub
    Private Sub butImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim result As DialogResult = openDiag.ShowDialog()
        If result = DialogResult.OK Then
            currBackGroundImage = openDiag.FileName
            LoadPracticeImage(currBackGroundImage, 1)
        End If
    End Sub
    Public Property VectorProINI_File() As String
        Get
            Return VectorProINI

        End Get
        Set(ByVal Value As String)
            VectorProINI = Value
        End Set
    End Property
    Public Property FairWayImage() As String
        Get
            Return currBackGroundImage

        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    Public Property CodecPath() As String
        Get
            Return _CodecPath
        End Get
        Set(ByVal Value As String)
            If Not IsNothing(Value) Then
                _CodecPath = Value
            End If
        End Set
    End Property
    Public ReadOnly Property SceenCount() As Integer
        Get
            Return TotalScreens
        End Get
    End Property
    ''' <summary>
    ''' CodecsPath is set before the RasterCodecs is created, so the codecs are looked up in
    ''' _CodecPath.
    ''' </summary>
    Public Sub InitializePractice()
        Try
            setup_automation()

            RasterCodecs.CodecsPath = _CodecPath
            codecs = New RasterCodecs()

        Catch ex As Exception
            MsgBox("Error New: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    Private Sub formMin()
        ParentForm.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub formClose()
        ParentForm.Close()
    End Sub
    ''' <summary>
    ''' Maps logical annotation points to physical ones through the given unit converter and matrix.
    ''' </summary>
    Private Function ApplyTransformation(ByVal converter As AnnUnitConverter, _
                                                ByVal pts() As AnnPoint, ByVal transform As Matrix) As AnnPoint()

        Dim transformer As AnnTransformer = New AnnTransformer(converter, transform)

        ApplyTransformation = transformer.PointToPhysical(pts)

    End Function
    ''' <summary>
    ''' Runs after the stamp is moved through the edit designer. It blanks the stamp's name, saves
    ''' the position that the mouse-move handler tracked, and deselects the stamp so the next drag
    ''' starts fresh.
    ''' </summary>
    Private Sub automation_AfterObjectChanged(ByVal sender As Object, ByVal e As Leadtools.Annotations.AnnAfterObjectChangedEventArgs) Handles automation.AfterObjectChanged

        If TypeOf (automation.CurrentDesigner) Is Leadtools.Annotations.AnnEditDesigner Then
            Dim tmp As AnnObject = automation.CurrentEditObject
            If TypeOf (tmp) Is AnnStampObject Then
                tmp.Name = ""
                SaveFlagPosition()
                automation.SelectNone()
                picOvr.Refresh()

            End If
        End If

    End Sub
    Friend Enum UnitType
        Distance = 1
        Speed = 2
    End Enum
    Public Property dist_Unit() As String
        Get
            Return distUnit
        End Get
        Set(ByVal Value As String)

            distUnit = Value
        End Set
    End Property
    Public Property speed_Unit() As String
        Get
            Return speedUnit
        End Get
        Set(ByVal Value As String)
            speedUnit = Value
        End Set
    End Property
    Public Property PraticeImagePathFileNameBase() As String
        Get
            Return gPracticePathNameBase
        End Get
        Set(ByVal Value As String)
            gPracticePathNameBase = Value
        End Set
    End Property
    Public Property PraticeImagePathFileName() As String
        Get
            Return gPracticePathName
        End Get
        Set(ByVal Value As String)
            If IsNothing(Value) Then Return
            gPracticePathName = Value
            gPracticePathName2 = Value
            ' Inserts "2" before the extension, keeping the dot and the next three characters.
            ' "C:\r\practice.bmp" becomes "C:\r\practice2.bmp". The value needs at least three
            ' characters after its last dot, or Substring throws.
            gPracticePathName2 = Mid(gPracticePathName2, 1, gPracticePathName2.LastIndexOf(".")) & _
            "2" & gPracticePathName2.Substring(gPracticePathName2.LastIndexOf("."), 4)
        End Set
    End Property
    ''' <summary>
    ''' Plots one shot onto a fresh copy of the base image and reports the straight-line distance
    ''' from the landing row to the pin. The report combines the downrange gap with an offline
    ''' Offset built from stampPos and the carry offline value.
    ''' </summary>
    Public Sub GetPlotData(ByVal cColor As Color, ByVal Speed As Double, ByVal Launch As Double, ByVal Back_Spin As Double, _
                            ByVal Side_Spin As Double, ByVal Side_Angle As Double, ByVal Total_Dist As Double, _
                                    ByVal lCarryOfflineTag As Double)

        Try
            BallColor = cColor
            gPic = Drawing.Image.FromFile(gPracticePathNameBase)

            asUpdateParameters()
            asFlight(Speed, Launch, Back_Spin, Side_Spin, Side_Angle)
            getFlightData(cColor)
            ' Places the info label at the top-left of the drawn dots, shifted by the viewer's own
            ' position.
            lPracticeInfo.Left = XMin + picOvr.Left
            lPracticeInfo.Top = YMin + picOvr.Top

            Dim Offset As Double

            ' When stampPos contains "Left", a negative offline value is on the same side as the
            ' pin, so the two magnitudes subtract. For example, "12 Left" with -4 gives 8, and
            ' with 4 gives 16. Otherwise the rule is mirrored: "12" with -4 gives 16, and with 4
            ' gives 8.
            If InStr(stampPos, "Left") <> 0 Then
                If Val(lCarryOfflineTag) < 0 Then
                    Offset = Math.Abs(Math.Abs(Val(stampPos)) - Math.Abs(Val(lCarryOfflineTag)))
                Else
                    Offset = Math.Abs(Val(stampPos)) + Math.Abs(Val(lCarryOfflineTag))
                End If
            Else
                If Val(lCarryOfflineTag) < 0 Then
                    Offset = Val(stampPos) + Math.Abs(Val(lCarryOfflineTag))
                Else
                    Offset = Math.Abs(Val(stampPos) - Val(lCarryOfflineTag))
                End If
            End If


            Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
                Case "ja-JP"
                    ' The distance is sqrt((Total_Dist - pt(FlagPosY))^2 + Offset^2). With
                    ' Total_Dist 150, a flag row worth 140 and Offset 5, that is sqrt(125), shown
                    ' as "11.2".
                    lPracticeInfo.Text = res.lPracticeInfo & Format(Math.Sqrt(Math.Pow(Math.Abs(Total_Dist - pt(FlagPosY)), 2) + Math.Pow(Offset, 2)), "#.#") & " " & distUnit
                Case Else
                    lPracticeInfo.Text = "Distance to Pin: " & Format(Math.Sqrt(Math.Pow(Math.Abs(Total_Dist - pt(FlagPosY)), 2) + Math.Pow(Offset, 2)), "#.#") & " " & distUnit
            End Select

            If Me.Visible = True Then
                lPracticeInfo.Visible = True
                lPracticeInfo.BringToFront()
            End If

            ' Clears both output paths before saving, then makes the second image a byte copy of
            ' the first.
            If Len(Dir(gPracticePathName)) > 0 Then IO.File.Delete(gPracticePathName)
            If Len(Dir(gPracticePathName2)) > 0 Then IO.File.Delete(gPracticePathName2)

            gPic.Save(gPracticePathName)
            gPic.Dispose()
            FileCopy(gPracticePathName, gPracticePathName2)

            showPracticeImage(CurrentMonitor)

        Catch ex As Exception
            If Not IsNothing(gPic) Then gPic.Dispose()
            MsgBox("Practice GetPlotData Error: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try

    End Sub
    Public Property PracticeInfo_Visible() As Boolean
        Get
            Return lPracticeInfo.Visible
        End Get
        Set(ByVal Value As Boolean)
            lPracticeInfo.Visible = Value

        End Set
    End Property
    ''' <summary>
    ''' Copies the decoded bitmap into a new one so the returned image holds no reference to the
    ''' stream, which is closed in Finally. Returns Nothing when Dir finds no such file.
    ''' </summary>
    Public Function GetPicImage(ByVal picPath As String) As System.Drawing.Bitmap

        Dim bm As System.Drawing.Bitmap
        Dim f As System.IO.FileStream
        If Len(Dir(picPath)) > 0 Then
            Try
                f = New IO.FileStream(picPath, IO.FileMode.Open)
            Catch
                f = New IO.FileStream(picPath, IO.FileMode.Open)
            End Try


            Try
                Using loaded As New System.Drawing.Bitmap(f)
                    bm = New System.Drawing.Bitmap(loaded)
                End Using
            Finally
                f.Close()
            End Try
            Return bm
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Reads the downrange, offline and altitude arrays and draws one dot per step. Index 0 is
    ''' skipped, and the loop runs to the count returned by the downrange call.
    ''' </summary>
    Private Sub getFlightData(ByRef cColor As Color)

        Try
            Dim MaxStep As Integer
            Dim DistOL(200) As Double
            Dim DistDR(200) As Double

            Dim DistAlt() As Double
            Dim range As Double
            Dim alt As Double
            Dim offline As Double
            Dim i As Integer
            MaxStep = asGetTrajectoryDRFt(DistDR, 200)
            asGetTrajectoryOLFt(DistOL, 200)
            ReDim DistAlt(200)
            asGetTrajectoryAltFt(DistAlt, 200)

            For i = 1 To MaxStep
                offline = DistOL(i)
                range = DistDR(i)

                alt = DistAlt(i)
                DrawBall(cColor, range, alt, offline, MaxStep, i)
            Next i
        Catch ex As Exception
            MsgBox("Error: GetFlightData: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Draws one 4-pixel dot onto gPic, with its top-left at the mapped point. It also records the
    ''' next-to-last point in LastRotX and LastRotY and narrows XMin and YMin.
    ''' </summary>
    Private Sub DrawBall(ByVal cColor As Color, ByVal x As Double, ByVal y As Double, ByVal ol As Double, ByVal MaxStep As Integer, ByVal curStep As Integer)
        Try

            Dim myBrush As New SolidBrush(cColor)
            Dim g As System.Drawing.Graphics = Drawing.Graphics.FromImage(gPic)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim Rotx As Single
            Dim Roty As Single
            Dim alt As Single
            Dim range As Single
            Dim offline As Single
            range = x
            alt = y
            offline = ol

            MapRangeToScreen(range, offline, alt, Rotx, Roty, gPic.Width, gPic.Height)

            If curStep = MaxStep - 1 Then
                LastRotX = Rotx
                LastRotY = Roty
            End If

            If YMin > Roty Then YMin = CInt(Roty)
            If XMin > Rotx Then XMin = CInt(Rotx)
            g.FillEllipse(myBrush, Rotx, Roty, 4, 4)


            g.Dispose()
            myBrush.Dispose()

        Catch ex As Exception
            MsgBox("Error: DrawBall: " & ex.Message)
        End Try
    End Sub
    Public Property TrackBarVisible() As Boolean
        Get
            Return tBar.Visible
        End Get
        Set(ByVal Value As Boolean)
            tBar.Visible = Value

        End Set
    End Property
    ''' <summary>
    ''' Turns a ground point into viewer pixels. The downrange and offline values are rotated by
    ''' 1-180 = -179 degrees about RangeViewOriginDr and shifted. Height and the trackbar then lift
    ''' the row from 650, and the offline angle moves the column from 350. For dr=300, ol=0, alt=0
    ''' and a trackbar of 0: dr becomes 400, ol becomes -3 and alt becomes 10. adjustAngle is
    ''' sin(atan2(10,400))*10*7, about 1.75, so RotY is 648. RotX is 350 + sin(atan2(-3,400))*800,
    ''' about 344.
    ''' </summary>
    Public Sub MapRangeToScreen(ByVal dr As Double, ByVal ol As Double, ByVal alt As Double, ByRef RotX As Integer, ByRef RotY As Integer, ByVal screenWidth As Double, ByVal screenHeight As Double)

        Dim angleIn As Double
        Dim angleOut As Double
        Dim distFromCenter As Double
        Dim angle10yd As Double
        Dim a As Double


        Const DegToRad As Double = (System.Math.PI / 180.0)
        Dim Rotation As Double

        Const DistDeadCenterOL As Double = 100
        Const AdjustDR As Double = -3
        Const AdjustAlt As Double = 10

        Static PosAngle0 As Double = (150 * DegToRad)
        Static RotationAdjust2 As Double = -(1 * 180.0) * DegToRad
        Rotation = DegToRad + RotationAdjust2
        distFromCenter = dr - RangeViewOriginDr
        dr = -Sin(Rotation) * ol - Cos(Rotation) * distFromCenter
        ol = -Cos(Rotation) * ol + Sin(Rotation) * distFromCenter
        dr = dr + RangeViewOriginDr
        dr = dr + DistDeadCenterOL
        ol = ol + AdjustDR
        alt = alt + AdjustAlt


        ' Negative heights are clamped to the ground. Because AdjustAlt adds 10 first, any input
        ' of -9 or more stays above 1 and still gets an angle.
        If (alt < 0) Then
            alt = 0
        End If

        angleIn = 0
        If (alt > 1) Then
            angleIn = Atan2(alt, dr)
        End If
        Dim adjustAngle As Double = Sin(angleIn) * alt * 7

        angle10yd = Atan2(200, dr)
        Dim adjustAngle10 As Double

        ' Each trackbar step lifts the row by 10*cos(atan2(200,dr)) pixels. At dr=400, a trackbar
        ' of 10 lowers RotY by about 89, from 648 to 559.
        adjustAngle10 = Cos(angle10yd) * (tBar.Value * 10)

        angleOut = 650 - adjustAngle10 - adjustAngle

        a = Atan2(ol, dr)
        Dim OffsetAdjust As Double
        OffsetAdjust = Sin(a) * 800

        Dim offsetOut As Double
        offsetOut = 350 + OffsetAdjust

        RotX = CInt(offsetOut)
        RotY = CInt(angleOut)
    End Sub
    ''' <summary>
    ''' Maps each whole foot of carry from 15 to 2000, on the centre line at ground level, to its
    ''' screen row. The converted distance is stored at that row. When several distances land on one
    ''' row, the largest wins because the loop ascends.
    ''' </summary>
    Public Sub plotLine()
        Try
            Dim x As Single
            Dim y As Single

            For i As Single = 15 To 2000 Step 1
                MapRangeToScreen(i, 0, 0, x, y, picOvr.Width, picOvr.Height)
                pt(CInt(y)) = CInt(Convert(i, UnitType.Distance))

            Next

        Catch ex As Exception
            MsgBox("Error PlotLine: " & ex.Message)
        End Try
    End Sub
    Public Sub retPosition(ByVal xx As Integer, ByVal yy As Integer, ByRef Yards As Integer)

    End Sub
    ''' <summary>
    ''' Converts from feet, or feet per second, into the current unit; ReverseToFeet converts back.
    ''' For example, 300 feet is 100 yards, and 88 fps is 60 MPH. An unit string that matches no
    ''' case falls through and returns 0.
    ''' </summary>
    Friend Function Convert(ByVal dVal As Double, ByVal type As UnitType, Optional ByVal ReverseToFeet As Boolean = False) As Double
        If Not ReverseToFeet Then
            If type = UnitType.Distance Then
                Select Case distUnit
                    Case "Feet"
                        Return dVal
                    Case "Meters"
                        Return dVal * 0.3048
                    Case "Yards"
                        Return dVal / 3
                End Select

            Else
                Select Case speedUnit
                    Case "MPH"
                        Return (dVal * 3600) / (5280)
                    Case "FPS"
                        Return dVal
                    Case "KPH"
                        Return dVal * 1.09728
                    Case "MPS"
                        Return dVal * 0.3048

                End Select
            End If
        Else
            If type = UnitType.Distance Then
                Select Case distUnit
                    Case "Feet"
                        Return dVal
                    Case "Meters"
                        Return dVal / 0.3048
                    Case "Yards"
                        Return dVal * 3
                End Select

            Else
                Select Case speedUnit
                    Case "MPH"
                        Return (dVal * 5280) / (3600)
                    Case "FPS"
                        Return dVal
                    Case "KPH"
                        Return dVal / 1.09728
                    Case "MPS"
                        Return dVal / 0.3048

                End Select
            End If
        End If
    End Function

    Public Sub Rotate(ByRef x As Double, ByRef y As Double, ByVal z As Double, ByVal degree As Double)

        y = z

    End Sub

    Private Sub lClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lClose.Click
        formClose()


    End Sub

    Private Sub lMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lMin.Click
        formMin()
    End Sub

    Private Sub lTitle_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lTitle.Click
        'not used

    End Sub

    ''' <summary>
    ''' Re-reads the flag position whenever the watched file changes and moves the stamp only if a
    ''' value differs. A missing key reads as 0. AddPracticeStamp must already have created stamp2.
    ''' </summary>
    Private Sub fsw_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fsw.Changed

        Dim sposx As String = INI.GetIniKeyValue(VectorProINI, "PracticeStamp", "FlagPosX", "")
        Dim sposy As String = INI.GetIniKeyValue(VectorProINI, "PracticeStamp", "FlagPosY", "")

        Dim isChanged As Boolean = False

        If FlagPosX <> Val(sposx) Then
            FlagPosX = CInt(Val(sposx))
            isChanged = True

        End If

        If FlagPosY <> Val(sposy) Then
            FlagPosY = CInt(Val(sposy))
            isChanged = True

        End If

        If isChanged Then
            updateflagposition()
        End If

    End Sub
    ''' <summary>
    ''' Uses the same bottom-centre layout as AddPracticeStamp, so the stamp's bounds and the
    ''' tracked pin point stay consistent.
    ''' </summary>
    Private Sub updateflagposition()

        stamp2.Bounds = New AnnRectangle(CSng(FlagPosX - 50), CSng(FlagPosY - 50), 100, 50, AnnUnit.Pixel)
        picOvr.Refresh()
    End Sub

    ' The flag follows the stamp as it is dragged, so that SaveFlagPosition saves where it was let go.
    Private Sub picOvr_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If IsNothing(stamp2) Then Return
        FlagPosX = CInt(stamp2.Bounds.Left) + 50
        FlagPosY = CInt(stamp2.Bounds.Top) + 50
    End Sub

    Private Sub fswPractice_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswPractice.Changed


    End Sub

    ''' <summary>
    ''' Saves the trackbar value whenever the pointer leaves it; LoadPracticeImage reads it back.
    ''' </summary>
    Private Sub tBar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tBar.MouseLeave
        INI.WriteIniKeyValue(VectorProINI, "PracticeStamp", "TrackBar", CStr(tBar.Value))

    End Sub
    Public Property PracticeRangeTitle() As String
        Get
            Return lTitle.Text

        End Get
        Set(ByVal Value As String)

            ' The value "practice range" is ignored and leaves the current title in place.
            If Value = "practice range" Then Return

            lTitle.Text = Value

            ' Right-aligns the title 45 pixels inside picOvr. A viewer 800 wide and a title 120
            ' wide give Left=635.
            lTitle.Left = picOvr.Width - lTitle.Width - 45

        End Set
    End Property
End Class
