' Shows a stored shot on the main form. NavigateShots takes one entry of sShotData and fills the
' labels, impact diagrams, analysis inputs, video player, ball picture and trajectory plots. It
' then selects that shot's row in grdShot through GetGridRow. SetDisplayValues refreshes the
' labels from the live vd data in the units held in distUnit and speedUnit, which
' getCurrentMeasureType reads from the INI file. GetPicImage loads a picture file into a Bitmap
' that no longer depends on the file, and getFileName builds a timestamped .avi name.
Option Strict Off
Option Explicit On
Imports System.IO
Imports cVideo
Imports cProfile
Imports RImage
Imports cPlayer
Imports ClubSensor
Imports VectorData
Imports cImpact
Imports cPractice

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "          Module variables "

#End Region



    ''' <summary>
    ''' ShotNbr indexes sShotData and is also the 1-based count that GetGridRow uses to find the
    ''' grid row.
    ''' </summary>
    Friend Sub NavigateShots(ByVal ShotNbr As Integer)

        ' Any error is swallowed and execution resumes at the next statement, so a bad field or
        ' file leaves that display item unchanged while the rest still runs.
        On Error GoTo Err_Handler

        lmsgTerminated2.Text = ""

        ' SaveAnnotation is called while annVideoFileName still holds the previous value, so the
        ' reassignment must stay after it.
        SaveAnnotation()
        ' Drawings from here on are saved with this shot.
        annVideoFileName = sShotData(ShotNbr).AnnotationVideoFile

        Dim tmpProfile As New VectorProfile

        lBallSpeed.Text = Format(Convert(sShotData(ShotNbr).ballspeed, UnitType.Speed, False), "##.0")
        lClubSpeed.Text = Format(Convert(sShotData(ShotNbr).clubspeed, UnitType.Speed, False), "##.0")
        lLaunch.Text = Format(Val(sShotData(ShotNbr).launchAngle), "0.0") & My.Resources.MainRes.Degree
        txtDescendingAngle.Text = Format(Val(sShotData(ShotNbr).descendingAngle), "0.0") & My.Resources.MainRes.Degree


        lBackSpin.Text = sShotData(ShotNbr).backSpin

        ' Store sidespin and sideAngle value, for use in setting gauges
        lSideSpin.Tag = Val(sShotData(ShotNbr).sideSpin)
        ' The signed value stays in Tag for the gauge and the side-angle text, while the label
        ' shows only the magnitude, e.g. -250 shows as 250.
        SetSideSpinGauge(lSideSpin.Tag)

        lSideSpin.Text = Math.Abs(Val(sShotData(ShotNbr).sideSpin))

        lsideAngle.Tag = Val(sShotData(ShotNbr).sideAngle)
        SetSideAngleGauge(lsideAngle.Tag)

        lsideAngle.Text = Math.Abs(Val(sShotData(ShotNbr).sideAngle)) & "°"

        ' Tag was just set from Val, so it holds a number here.
        If Not IsNothing(lsideAngle.Tag) Then
            lSideAngleTxt.Text = SideAngletxt(Val(lsideAngle.Tag))
        End If

        lTotalDistance.Text = Format(Convert(sShotData(ShotNbr).TotalDist, UnitType.Distance, False), "0.0")
        lCarryDistance.Text = Format(Convert(sShotData(ShotNbr).carryDist, UnitType.Distance, False), "0.0")
        ' Tag keeps the signed offline distance for the plots; the label text shows its magnitude.
        lCarryOffline.Tag = Convert(Val(sShotData(ShotNbr).carryOffline), UnitType.Distance, False)
        lCarryOffline.Text = Format(Math.Abs(Convert(Val(sShotData(ShotNbr).carryOffline), UnitType.Distance, False)), "0.0")

        DisplayArrow(Convert(Val(sShotData(ShotNbr).carryOffline), UnitType.Distance, False))

        lscore.Text = sShotData(ShotNbr).score

        vImpact1.LaunchAngle = sShotData(ShotNbr).launchAngle & My.Resources.MainRes.Degree
        SAImpact1.LaunchAngle = sShotData(ShotNbr).launchAngle & My.Resources.MainRes.Degree

        SetImpactValuesFitting(sShotData(ShotNbr).clubAttack, sShotData(ShotNbr).clubFaceAngle, sShotData(ShotNbr).clubPath)

        vImpact1.Effective_LaunchAngle = sShotData(ShotNbr).effectiveLaunchAngle & My.Resources.MainRes.Degree
        SAImpact1.Effective_LaunchAngle = sShotData(ShotNbr).effectiveLaunchAngle & My.Resources.MainRes.Degree

        SAImpact1.BallPath = sShotData(ShotNbr).sideAngle & My.Resources.MainRes.Degree
        vImpact1.BallPath = sShotData(ShotNbr).sideAngle & My.Resources.MainRes.Degree

        vImpact1.DrawLines()
        SAImpact1.DrawLines()

        DoAnalysisFlag = True

        txtBallSpeed.Text = Format(Convert(Val(sShotData(ShotNbr).ballspeed), UnitType.Speed, False), "##.0")
        txtBackSpin.Text = Val(sShotData(ShotNbr).backSpin)
        txtLaunch.Text = Val(sShotData(ShotNbr).launchAngle)
        txtSideSpin.Text = Val(sShotData(ShotNbr).sideSpin)
        txtSideAngle.Text = Val(sShotData(ShotNbr).sideAngle)

        ' DoAnalysis reads the text boxes just filled, with ball speed passed through Convert with
        ' the True flag. lTotalDist and lOffline are passed as they currently stand.
        DoAnalysis(Convert(txtBallSpeed.Text, UnitType.Speed, True), Val(txtLaunch.Text), Val(txtBackSpin.Text), Val(txtSideSpin.Text), Val(txtSideAngle.Text), Val(lTotalDist.Text), Val(lOffline.Text))

        ' Dir returns a non-empty name only for an existing file, so the player is loaded only
        ' when the shot's video is on disk; otherwise PlayerShotDown is called.
        If Len(Dir(sShotData(ShotNbr).videoFile)) > 0 Then
            CVideo.SendToBack()
            Player1.BringToFront()

            Player1.setPlayerFile = sShotData(ShotNbr).videoFile
        Else
            Player1.PlayerShotDown()
        End If

        ' picBall keeps its previous image when the shot's ball file is not found.
        If Len(Dir(sShotData(ShotNbr).BallFile)) > 0 Then
            picBall.Image = tmpProfile.GetPicImage(sShotData(ShotNbr).BallFile)
        End If


        ' Both annotation files are looked up under StudentPath, and either or both may be loaded,
        ' with the flag file loaded after the video annotation.
        If Len(Dir(StudentPath & "\" & sShotData(ShotNbr).AnnotationVideoFile)) > 0 Then
            Player1.LoadAnnotation(StudentPath & "\" & sShotData(ShotNbr).AnnotationVideoFile)
        End If

        If Len(Dir(StudentPath & "\" & sShotData(ShotNbr).AnnotationFlagFile)) > 0 Then
            Player1.LoadAnnotation(StudentPath & "\" & sShotData(ShotNbr).AnnotationFlagFile)
        End If

        ' Sidespin and side angle keep their sign when Hand is "Right-handed" and are negated
        ' otherwise, e.g. a sidespin of 300 is plotted as -300.
        cp.GetPlotData(Color.Yellow, Val(sShotData(ShotNbr).ballspeed), Val(sShotData(ShotNbr).launchAngle), Val(sShotData(ShotNbr).backSpin), _
                       Val(sShotData(ShotNbr).sideSpin) * IIf(Hand = "Right-handed", 1, -1), Val(sShotData(ShotNbr).sideAngle) * IIf(Hand = "Right-handed", 1, -1), Convert(Val(sShotData(ShotNbr).TotalDist), UnitType.Distance, False), lCarryOffline.Tag)

        ' The second plot is updated only when f exists and is visible.
        If Not IsNothing(f) Then
            If f.Visible Then
                f.cp.GetPlotData(Color.Yellow, Val(sShotData(ShotNbr).ballspeed), Val(sShotData(ShotNbr).launchAngle), Val(sShotData(ShotNbr).backSpin), _
                             Val(sShotData(ShotNbr).sideSpin) * IIf(Hand = "Right-handed", 1, -1), Val(sShotData(ShotNbr).sideAngle) * IIf(Hand = "Right-handed", 1, -1), Convert(Val(sShotData(ShotNbr).TotalDist), UnitType.Distance, False), lCarryOffline.Tag)
            End If
        End If

        Dim gridRow As Integer = GetGridRow(ShotNbr)
        ' GetGridRow returns 0 when no row matches, which leaves the grid selection as it was.
        If gridRow > 0 Then
            grdShot.RowSel = gridRow
        End If

        Exit Sub

Err_Handler:
        Resume Next

    End Sub

    ''' <summary>
    ''' Counts only rows whose column 2 value is above zero and returns the ShotNbr-th such row,
    ''' starting from row 1. For example, rows 1 to 5 with values 1, 0, 2, 3, 0 give row 3 for
    ''' ShotNbr 2. If too few rows qualify, the function falls through and returns the Integer
    ''' default 0.
    ''' </summary>
    Private Function GetGridRow(ByVal ShotNbr As Integer) As Integer

        Dim gridRow As Integer = 0
        Dim shotCnt As Integer = 0
        Dim gridRowCnt As Integer

        With grdShot
            gridRowCnt = .Rows.Count - 1

            For gridRow = 1 To gridRowCnt

                If .GetData(gridRow, 2) > 0 Then
                    shotCnt = shotCnt + 1

                    If shotCnt = ShotNbr Then
                        Return gridRow
                    End If
                End If

            Next
        End With

    End Function

    ''' <summary>
    ''' The name is twelve digits on a 24-hour clock, so two calls within the same second return the
    ''' same name.
    ''' </summary>
    Private Function getFileName() As String
        ' The name is made of year, month, day, hours, minutes and seconds.
        getFileName = Trim(Format(Now, "yyMMddHHmmss")) & ".avi"
    End Function

    ''' <summary>
    ''' Get current units of measurement
    ''' </summary>
    Friend Sub getCurrentMeasureType()
        Dim tmpYardsText As String = ""
        Dim tmpMPHText As String = ""

        ' In every culture the defaults are the codes "Yards" and "MPH", which the unit selects
        ' match; in ja-JP lSpeed then shows the code's Japanese text.
        Select Case Globalization.CultureInfo.CurrentUICulture.Name
            Case "ja-JP"
                tmpYardsText = "Yards"
                tmpMPHText = "MPH"
            Case Else
                tmpYardsText = "Yards"
                tmpMPHText = "MPH"
        End Select

        ' A blank or missing DistanceDisplay key falls back to the default code, and the same
        ' applies to SpeedDisplay below.
        distUnit = INI.GetIniKeyValue(VectorProINI, "Setup", "DistanceDisplay", "")
        If Len(Trim(distUnit)) = 0 Then
            distUnit = tmpYardsText
        End If

        speedUnit = INI.GetIniKeyValue(VectorProINI, "Setup", "SpeedDisplay", "")
        If Len(Trim(speedUnit)) = 0 Then
            speedUnit = tmpMPHText
        End If

        ' In ja-JP, a speed code other than the four listed leaves lSpeed unchanged; other
        ' cultures show the code as it is.
        If Globalization.CultureInfo.CurrentUICulture.Name = "ja-JP" Then
            Select Case speedUnit
                Case "MPH" : lSpeed.Text = My.Resources.JapaneseRes.MPH
                Case "FPS" : lSpeed.Text = My.Resources.JapaneseRes.FPS
                Case "KPH" : lSpeed.Text = My.Resources.JapaneseRes.KPH
                Case "MPS" : lSpeed.Text = My.Resources.JapaneseRes.MPS
            End Select
        Else
            lSpeed.Text = speedUnit
        End If
    End Sub

    Friend Sub SetDisplayValues()

        Dim tmpSpeed As Double

        ' Nothing is updated while lShotCnt reads "--".
        If lShotCnt.Text = "--" Then
            Return
        End If

        With vd

            ' A distUnit other than these three leaves the distance labels and the offline Tag
            ' unchanged, but the offline text and arrow are still redone from the existing Tag.
            Select Case distUnit
                Case "Yards"
                    lTotalDistance.Text = Val(.FlightTotalDRyds)
                    lCarryDistance.Text = Val(.FlightCarryDRyds)
                    lCarryOffline.Tag = Val(.FlightCarryOLydsTxt)
                Case "Feet"
                    lTotalDistance.Text = Val(.FlightTotalDRft)
                    lCarryDistance.Text = Val(.FlightCarryDRft)
                    lCarryOffline.Tag = Val(.FlightCarryOLft)
                Case "Meters"
                    lTotalDistance.Text = Val(.FlightTotalDRm)
                    lCarryDistance.Text = Val(.FlightCarryDRm)
                    lCarryOffline.Tag = Val(.FlightCarryOLm)
            End Select

            lCarryOffline.Text = Math.Abs(Val(lCarryOffline.Tag))

            DisplayArrow(lCarryOffline.Tag)

            Select Case speedUnit
                Case "MPH"
                    lBallSpeed.Text = Val(.BallSpeedMPH)

                    ' Show clubhead speed from the ClubSensor when its laser data is ready,
                    ' otherwise take clubspeed from the shot data
                    tmpSpeed = IIf(Not Club_Sensor.DataReady_Lazer, Val(.ClubSpeedMPH), Format(Club_Sensor.ClubSpeedLazerFPS * 0.6818, "0.0"))

                Case "FPS"
                    lBallSpeed.Text = Val(.BallSpeedFPS)
                    ' Show clubhead speed from the ClubSensor when its laser data is ready,
                    ' otherwise take clubspeed from the shot data
                    tmpSpeed = IIf(Not Club_Sensor.DataReady_Lazer, Val(.ClubSpeedFPS), Format(Club_Sensor.ClubSpeedLazerFPS, "0.0"))
                Case "KPH"
                    lBallSpeed.Text = Val(.BallSpeedKPH)

                    ' The factor 1.0972 converts feet per second to kilometres per hour, and
                    ' 0.3048 in the next case converts it to metres per second.
                    tmpSpeed = IIf(Not Club_Sensor.DataReady_Lazer, Val(.ClubSpeedKPH), Format(Club_Sensor.ClubSpeedLazerFPS * 1.0972, "0.0"))
                Case "MPS"
                    lBallSpeed.Text = Val(.BallSpeedMPS)
                    tmpSpeed = IIf(Not Club_Sensor.DataReady_Lazer, Val(.ClubSpeedMPS), Format(Club_Sensor.ClubSpeedLazerFPS * 0.3048, "0.0"))
            End Select

        End With

        ' A zero or negative speed blanks the label, and so does an unmatched speedUnit, which
        ' leaves tmpSpeed at 0.
        If Val(tmpSpeed) <= 0 Then
            lClubSpeed.Text = ""
        Else
            lClubSpeed.Text = tmpSpeed
        End If

    End Sub

    ' Loads the picture.
    Public Function GetPicImage(ByVal picPath As String) As Bitmap
        Dim original As FileStream
        Dim result As Bitmap

        ' When the file is not found, the function returns Nothing.
        If Len(Dir(picPath)) > 0 Then

            ' Make the FileStream.
            Try
                ' A failed open is tried once more, and if that also throws, the exception leaves
                ' the function.
                original = New FileStream(picPath, FileMode.Open)
            Catch
                original = New FileStream(picPath, FileMode.Open)
            End Try


            ' Make the Bitmap, a copy that no longer needs the stream.
            Try
                ' A Bitmap built from a stream needs that stream for its whole life, so it is
                ' copied into a new Bitmap before the stream closes. The Finally block closes the
                ' stream even when loading fails.
                Using loaded As New Bitmap(original)
                    result = New Bitmap(loaded)
                End Using
            Finally
                original.Close()
            End Try

            Return result

        End If

        Return Nothing

    End Function

End Class
