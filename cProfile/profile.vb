' Shows a ball's flight as dots on two in-memory bitmaps, a top view and a side view, using flight
' routines from asFlight.dll. SetBaseImages or clearProfile must load the base bitmaps first,
' because PlotTrajectory and SavePlotImages draw on and save those same bitmaps. PlotBallFlight
' runs asFlight with the launch values, and PlotTrajectory then reads the computed trajectory and
' draws it. SavePlotImages writes the bitmaps to fixed files, and ShowTopSideViewImages reads them
' back through LoadImage. GetFlight reads the summary of the last flight, and the adjust
' properties scale and shift the plotted dots.
Imports System.IO


Public Class profile

   Inherits System.Windows.Forms.UserControl
   ''' <summary>
   ''' These bitmaps are what trajectories are drawn on. They stay Nothing until SetBaseImages finds
   ''' a file to load.
   ''' </summary>
   Private gPicSideView As Image
   Private gPicTopView As Image
   ''' <summary>
   ''' These are fixed output paths: SavePlotImages replaces these files, and ShowTopSideViewImages
   ''' reads them when it is called without paths.
   ''' </summary>
   Private gTopViewPathName As String = Application.StartupPath + "\Images\TopView.bmp"
   Private gSideViewPathName As String = Application.StartupPath + "\Images\SideView.bmp"
   Private gImageBasePathName As String = Application.StartupPath + "\Images"

   ''' <summary>
   ''' PlotTrajectory multiplies feet downrange by adjDistance to get the x pixel in both views, and
   ''' multiplies altitude feet by adjHeight to get the rise above the side view's baseline at y
   ''' 120.
   ''' </summary>
   Private adjDistance As Double = 0.62
   Private adjHeight As Double = 0.55
   ''' <summary>
   ''' This value is added to the top view's centre line, so a positive value moves every top-view
   ''' dot down.
   ''' </summary>
   Private adjTopViewHght As Double = 0
   ''' <summary>
   ''' When False, offline distances are negated, which moves top-view dots to the other side of the
   ''' centre line.
   ''' </summary>
   Private RightHand As Boolean = True

#Region " Component Designer generated code "

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub

#End Region

   Public Property AdjTopViewHeight() As Double
      Get
         Return (adjTopViewHght)
      End Get
      Set(ByVal Value As Double)
         adjTopViewHght = Value
      End Set
   End Property

   ''' <summary>
   ''' SetBaseImages is called with no paths, so it reloads TopViewBase.bmp and SideViewBase.bmp
   ''' when they exist, replacing any bitmap that dots were drawn on.
   ''' </summary>
   Public Sub clearProfile()
      picTop.Image = Nothing
      picSide.Image = Nothing

      SetBaseImages()

      picTop.Image = gPicTopView
      picSide.Image = gPicSideView
   End Sub

   '=================================================================
   ' Low level Auxilliary functions not exported by the DLL
   '=================================================================
   Public Property AdjustDistance() As Double
      Get
         Return (adjDistance)
      End Get
      Set(ByVal Value As Double)
         adjDistance = Value
      End Set
   End Property

   Public Property AdjustHeight() As Double
      Get
         Return (adjHeight)
      End Get
      Set(ByVal Value As Double)
         adjHeight = Value
      End Set
   End Property

   Public Property Right_Hand() As Boolean
      Get
         Return (RightHand)
      End Get
      Set(ByVal Value As Boolean)
         RightHand = Value
      End Set
   End Property

   Public Sub SetBaseImages(Optional ByVal TopViewPath As String = "", Optional ByVal SideViewPath As String = "")

      ' Base images are loaded only when both paths are empty. Otherwise each view is replaced
      ' only if its file exists, so a missing file keeps the previous image. A replaced image is
      ' disposed, which frees its file.
      If Len(TopViewPath) = 0 And Len(SideViewPath) = 0 Then

         If Len(Dir(gImageBasePathName + "\TopViewBase.bmp")) > 0 Then
            If Not IsNothing(gPicTopView) Then gPicTopView.Dispose()
            gPicTopView = Image.FromFile(gImageBasePathName + "\TopViewBase.bmp")
         End If
         If Len(Dir(gImageBasePathName + "\SideViewBase.bmp")) > 0 Then
            If Not IsNothing(gPicSideView) Then gPicSideView.Dispose()
            gPicSideView = Image.FromFile(gImageBasePathName + "\SideViewBase.bmp")
         End If

      Else
         If Len(Dir(TopViewPath)) > 0 Then
            If Not IsNothing(gPicTopView) Then gPicTopView.Dispose()
            gPicTopView = Image.FromFile(TopViewPath)
         End If
         If Len(Dir(SideViewPath)) > 0 Then
            If Not IsNothing(gPicSideView) Then gPicSideView.Dispose()

            gPicSideView = Image.FromFile(SideViewPath)

         End If

      End If

   End Sub

   Public Sub SavePlotImages()

      If Len(Dir(gTopViewPathName)) > 0 Then
         File.Delete(gTopViewPathName)
      End If
      If Len(Dir(gSideViewPathName)) > 0 Then
         File.Delete(gSideViewPathName)
      End If

      ' Save throws if a base bitmap was never loaded. PlotBallFlight does not catch that here, so
      ' the caller sees the exception.
      gPicTopView.Save(gTopViewPathName)
      gPicSideView.Save(gSideViewPathName)
   End Sub

   Public Sub ShowTopSideViewImages(Optional ByVal TopViewPath As String = "", Optional ByVal SideViewPath As String = "")

      ' Both boxes are emptied first, so a view whose file is missing is left blank and does not
      ' keep showing the old image.
      If Not IsNothing(picTop.Image) Then
         picTop.Image = Nothing
      End If

      If Not IsNothing(picSide.Image) Then
         picSide.Image = Nothing
      End If

      ' This follows the same rule as SetBaseImages: if both paths are empty, the saved plot files
      ' are shown; otherwise each given path is shown only if its file exists.
      If Len(TopViewPath) = 0 And Len(SideViewPath) = 0 Then
         If Len(Dir(gTopViewPathName)) > 0 Then
            ' LoadImage returns a copy that is not tied to the file, so SavePlotImages can later
            ' delete and rewrite this path.
            picTop.Image = LoadImage(gTopViewPathName)
         End If

         If Len(Dir(gSideViewPathName)) > 0 Then
            picSide.Image = LoadImage(gSideViewPathName)
         End If

      Else

         If Len(Dir(TopViewPath)) > 0 Then

            picTop.Image = LoadImage(TopViewPath)
         End If

         If Len(Dir(SideViewPath)) > 0 Then

            picSide.Image = LoadImage(SideViewPath)
         End If
      End If

   End Sub

   ''' <summary>
   ''' Draws each point of the last asFlight run as a 4 by 4 dot in cColor on both bitmaps. The
   ''' graphics objects and the brush are disposed at the end, but the dots remain on the bitmaps.
   ''' </summary>
   Private Sub PlotTrajectory(ByVal cColor As Color)
      Dim gTopView As Graphics
      Dim gSideView As Graphics
      Dim dotBrush As New SolidBrush(cColor)

      gTopView = Graphics.FromImage(gPicTopView)
      gSideView = Graphics.FromImage(gPicSideView)

      Dim trajCounter As Integer
      ' Each buffer has 201 elements (indices 0 to 200), while the DLL is given 200 as the size.
      ' The loop starts at index 1.
      Dim trajDR(200) As Double
      Dim trajOL(200) As Double
      Dim trajALT(200) As Double

      Dim thisY As Integer = 300
      Dim thisX As Integer = 50

      ' Only the count returned by the distance call bounds the loop, and the same index is used
      ' in all three arrays.
      trajCounter = asGetTrajectoryDRFt(trajDR, 200)
      asGetTrajectoryOLFt(trajOL, 200)
      asGetTrajectoryAltFt(trajALT, 200)

      Dim i As Integer
      For i = 1 To trajCounter
         ' Int rounds toward negative infinity, so -30.2 ft gives -31. With RightHand False this
         ' becomes 31.
         Dim Ydr As Integer = Int(trajOL(i)) * IIf(RightHand = False, -1, 1)
         ' For example, 150.7 ft downrange gives Int 150, times 0.62 is 93, and adding 10 gives x
         ' 103.
         Dim Xdr As Integer = Int(trajDR(i)) * adjDistance + 10
         ' For altitude 80.9 ft, y is 80, and the side-view dot lands at 120 - 80 * 0.55 = 76.
         ' Higher points are therefore drawn nearer the top.
         Dim y As Integer = Int(trajALT(i))
         'draw side view
         gSideView.FillEllipse(dotBrush, Xdr, CSng(120 - (y * adjHeight)), 4, 4)
         ' Offline feet are divided by 3 and measured from the middle of picTop. With Ydr -31 and
         ' a box 190 high, the dot lands at about -10.3 + 95 = 84.7, plus adjTopViewHght.
         gTopView.FillEllipse(dotBrush, Xdr, CSng((Ydr / 3) + picTop.Height / 2 + adjTopViewHght), 4, 4)
      Next


      gTopView.Dispose()
      gSideView.Dispose()
      dotBrush.Dispose()

   End Sub

   ''' <summary>
   ''' Computes a flight in the DLL without drawing it, so GetFlight can read the results
   ''' afterwards.
   ''' </summary>
   Public Sub FlyBall(ByVal BallSpeed As Double, ByVal LaunchAngle As Double, ByVal BackSpin As Double, ByVal SideSpin As Double, ByVal SideAngle As Double, Optional ByVal UpdateParameters As Boolean = False)

      If UpdateParameters = True Then

         asUpdateParameters()

      End If

      asFlight(BallSpeed, LaunchAngle, BackSpin, SideSpin, SideAngle)

   End Sub

   ''' <summary>
   ''' Fills the seven outputs, which are in yards, from asGetFlightYd; its Boolean result is not
   ''' checked.
   ''' </summary>
   Public Sub GetFlight(ByRef CarryDrYd As Double, ByRef CarryOLYd As Double, ByRef TotalDrYd As Double, ByRef TotalOffLineYd As Double, ByRef Roll As Double, ByRef MaxAltitude As Double, ByRef FlightTime As Double)

      asGetFlightYd(CarryDrYd, CarryOLYd, TotalDrYd, TotalOffLineYd, Roll, MaxAltitude, FlightTime)
      ' Format returns a string, which is converted back to Double on assignment. For example,
      ' 123.456 becomes "123.5" and then 123.5.
      CarryDrYd = Format(CarryDrYd, "0.0")
      CarryOLYd = Format(CarryOLYd, "0.0")
      TotalDrYd = Format(TotalDrYd, "0.0")
      TotalOffLineYd = Format(TotalOffLineYd, "0.0")
      Roll = Format(Roll, "0.0")
      MaxAltitude = Format(MaxAltitude, "0.0")
      FlightTime = Format(FlightTime, "0.0")

   End Sub

   Public Sub PlotBallFlight(ByVal BallSpeed As Double, _
                             ByVal LaunchAngle As Double, _
                             ByVal BackSpin As Double, _
                             ByVal SideSpin As Double, _
                             ByVal SideAngle As Double, _
                             ByVal BallColor As Color, _
                             Optional ByVal UpdateParameters As Boolean = False)

      Try

         ' Speeds below 1 return before anything changes, so both boxes keep their current images.
         If BallSpeed < 1 Then
            Exit Sub
         End If

         ' The boxes are emptied and not refilled here. The new dots reach the screen only through
         ' another call, such as SavePlotImages followed by ShowTopSideViewImages.
         If Not IsNothing(picTop.Image) Then
            picTop.Image = Nothing
         End If

         If Not IsNothing(picSide.Image) Then
            picSide.Image = Nothing
         End If


         If UpdateParameters = True Then

            asUpdateParameters()

         End If

         ' asFlight must run before PlotTrajectory, because PlotTrajectory reads the trajectory
         ' arrays this call produces.
         asFlight(BallSpeed, LaunchAngle, BackSpin, SideSpin, SideAngle)

         PlotTrajectory(BallColor)

      Catch exp As Exception
         ' Errors from the DLL calls or from drawing on an unloaded bitmap are shown in a message
         ' box and not rethrown.
         MsgBox("PlotBallFlight Error: " + vbCrLf + vbCrLf + exp.Message)

      End Try


   End Sub

   '=========================================================================================

   'this function is to load an image without locking the STREAM/BITMAP
   Private Function LoadImage(ByVal picPath As String) As Bitmap

      ' When the file does not exist, the function ends without a Return and so returns Nothing.
      If Len(Dir(picPath)) > 0 Then

         Dim prevPic As Bitmap
         Dim memStream As System.IO.FileStream
         'load picture
         Try
            memStream = New FileStream(picPath, FileMode.Open)
         Catch
            memStream = New FileStream(picPath, FileMode.Open)
         End Try
         Try
            ' The bitmap read from the stream still depends on that stream. It is copied into a
            ' new Bitmap and then disposed, and the copy stays valid after Finally closes the
            ' stream.
            Using loaded As New Bitmap(memStream)
               prevPic = New Bitmap(loaded)
            End Using
         Finally
            memStream.Close()
         End Try

         Return prevPic

      End If

   End Function



   ''' <summary>
   ''' Stacks picTop, picProfile and picSide from top to bottom. The three ratios add up to 1, so a
   ''' height of 460 gives 190, 80 and 190 pixels.
   ''' </summary>
   Private Sub profile_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

      picTop.Height = 0.41304347826086957 * Me.Height
      picSide.Height = 0.41304347826086957 * Me.Height
      picProfile.Height = 0.17391304347826086 * Me.Height 'picProfile's default height initialized to Me.height - picTop.height - picSide.height
      picProfile.Top = picTop.Height
      picSide.Top = picProfile.Top + picProfile.Height
      picProfile.Width = picSide.Width


   End Sub


   ' DLL import
   '
   '=========================================================================================
   ' MISC Functions exported by the DLL
   '=========================================================================================
   Public Declare Function asFlight Lib "asFlight.dll" Alias "asFlight" (ByVal v As Double, ByVal a As Double, ByVal b As Double, ByVal s As Double, ByVal sa As Double) As Integer
   Declare Function asSaveFlight Lib "asFlight.dll" (ByVal fname As String) As Boolean
   Public Declare Function asGetVersion Lib "asFlight.dll" () As String
   '=========================================================================================
   ' GET Functions exported by the DLL
   '=========================================================================================
   Declare Function asGetFlightFt Lib "asFlight.dll" (ByRef cdr As Double, ByRef col As Double, ByRef tdr As Double, ByRef tol As Double, ByRef roll As Double, ByRef alt As Double, ByRef t As Double) As Boolean
   Public Declare Function asGetFlightYd Lib "asFlight.dll" (ByRef cdr As Double, ByRef col As Double, ByRef tdr As Double, ByRef tol As Double, ByRef roll As Double, ByRef alt As Double, ByRef t As Double) As Boolean

   Declare Function asGetWeather Lib "asFlight.dll" (ByRef a As Double, ByRef t As Double, ByRef h As Double, ByRef b As Double, ByRef s As Double, ByRef d As Double) As Boolean
   '=========================================================================================
   'SET Functions exported by the DLL
   '=========================================================================================
   Public Declare Function asSetWeather Lib "asFlight.dll" (ByVal a As Double, ByVal t As Double, ByVal h As Double, ByVal b As Double, ByVal s As Double, ByVal d As Double) As Boolean
   ''' <summary>
   ''' PlotTrajectory treats this return value as the number of trajectory points written into val.
   ''' </summary>
   Public Declare Function asGetTrajectoryDRFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
   Public Declare Function asGetTrajectoryOLFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
   Public Declare Function asGetTrajectoryAltFt Lib "asFlight.dll" (ByVal val() As Double, ByVal n As Integer) As Integer
   Public Declare Function asUpdateParameters Lib "asFlight.dll" () As Integer


End Class
