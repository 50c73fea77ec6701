' Handles status events from vd and takes the form through a shot cycle of tee off, analysis
' terminated or analysis complete. On tee off it advances the shot counter, saves pending
' annotations and starts face-camera capture. On termination it rolls the counter back and shows a
' red message. On completion it reads ball and club values from vd, scores the shot, stores it
' through insertShotData, fills labels, gauges and impact drawings, records it in sShotData, adds
' a grid row and plots the flight. lmsgTerminated2.Tag holds a base height that SetBallErrorMsg
' adds to, and CurrentShortNbr, lShotCnt and sShotData carry shot state between events.
Option Explicit On
Imports Leadtools
Imports Leadtools.Codecs
Imports c1.Win.C1FlexGrid
Imports System.IO
Imports System.Drawing.Imaging
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code Added By LTKConverter "


    ''' <summary>
    ''' msg is compared against the vpStatus values; TwoClick marks a result that replaces the
    ''' current shot instead of adding a new one.
    ''' </summary>
    Private Sub vd_StatusUpdate(ByVal msg As Double, ByVal TwoClick As Boolean) Handles vd.StatusUpdate
        ' sent by the dll back to this program
        '  msg param: 301 = Tee Off, 302 = Terminated, 303 = Impact Data Ready

        If vProStarting = True Then
            ' Events arriving while the program is still starting are ignored.
            Exit Sub
        End If

        If WizardRunning Then Exit Sub

        ' A completed analysis while a saved session is open only shows the frm dialog, because
        ' nothing is recorded into a saved session.
        If ViewingSavedSession = True And msg = VectorData.vData.vpStatus.VP_OPS_ANALYSIS_COMPLETE Then ' tried to impact for saved session so show message
            frm.ShowDialog(Me)
            Exit Sub
        End If


        ' Every other event is dropped while a saved session is viewed.
        If ViewingSavedSession = True Then
            Exit Sub
        End If

        ' Outside zoom mode the message label is reset to blank white text, 16 high, with Tag 0,
        ' so a later warning height starts from this base.
        If ZoomFlag = False Then
            lmsgTerminated2.ForeColor = Color.White
            lmsgTerminated2.Text = ""
            lmsgTerminated2.Height = 16
            lmsgTerminated2.Tag = 0
        End If

        Dim videoFileName As String = ""
        Dim annFlagFileName As String = ""
        Dim score As String = ""
        Dim savedMsg As frmMsg
        ' cnt starts at 0 and becomes the per-item shot number only for non-two-click completions.
        Dim cnt As Integer

        With vd
            Select Case msg
                Case VectorData.vData.vpStatus.VP_OPS_TEE_OFF
                    Club_Sensor.Set_Tmr_Reset_DataReady = False

                    If ZoomFlag = True Then Exit Sub
                    ' A two-click tee off does none of the shot setup below.
                    If TwoClick = True Then Exit Sub

                    ' The label is hidden by parking it at -500 and shown again by moving it to
                    ' 864.
                    If lmsgTerminated2.Left > 0 Then ' xonly move off if visible
                        lmsgTerminated2.Left = -500
                    End If
                    If ViewingSavedSession = True Then
                        savedMsg = New frmMsg
                        savedMsg.ShowDialog(Me)
                        Exit Sub
                    End If
                    VideoReady = False
                    ' The counter is advanced at tee off, so a terminated analysis must step it
                    ' back.
                    CurrentShortNbr = CurrentShortNbr + 1
                    ' Need to save annotations if needed after begin Tee Off so time is not taken away after impact
                    ' in case the user doesn't go back to practice
                    SaveAnnotation()
                    ' Make sure face camera is visible
                    If CVideo.Dev_Lost = False Then ' only start it once so both cameras do not run when the 2nd one is connecting
                        ' Capture starts only while the device is not lost and live video is
                        ' already running.
                        If CVideo.LiveVideoRunning Then
                            CVideo.BringToFront()
                            If currVisual = Session.Instruction Then
                                lStatus.BringToFront()
                            End If
                            CVideo.StartCapture()
                        End If
                    End If
                    If ShowMsg Then fd.AddMsg("Tee Off")

                Case VectorData.vData.vpStatus.VP_OPS_ANALYSIS_TERMINATED
                    Club_Sensor.Reset_All_DataReady_Flags()
                    VideoReady = False
                    If ZoomFlag = True Then Exit Sub
                    ' Undoes the increment made at tee off, so a terminated shot is not counted.
                    CurrentShortNbr = CurrentShortNbr - 1
                    lmsgTerminated2.ForeColor = Color.Red
                    lmsgTerminated2.Text = IIf(CurrLanguage = "Japanese", My.Resources.JapaneseRes.Analysis_Terminated, "Analysis Terminated")
                    ' Tag 16 makes a following warning from SetBallErrorMsg 16 + 16 = 32 high,
                    ' leaving room for both lines.
                    lmsgTerminated2.Tag = 16
                    If lmsgTerminated2.Left < 0 Then
                        lmsgTerminated2.Left = 864
                        lmsgTerminated2.BringToFront()
                    End If
                    If currVisual = Session.Instruction Then
                        lStatus.SendToBack()
                    End If
                    ' The old image is disposed and cleared before a new one is loaded, so its
                    ' resources are released each time the picture changes.
                    If IsNothing(picBall.Image) = False Then
                        picBall.Image.Dispose()
                        picBall.Image = Nothing
                    End If
                    picBall.Image = GetPicImage(vpProcessPath & "\vpComp.bmp")
                    lmsgTerminated2.BringToFront()
                    If ShowMsg Then fd.AddMsg("Analysis Terminated")

                Case VectorData.vData.vpStatus.VP_OPS_ANALYSIS_COMPLETE
                    Dim clubSpeedFPS As Double = -1 ' need to know if passed in value or routine should do calc

                    ' Without a laser reading, -1 is passed so GetClubInformation calculates club
                    ' speed; with one, the measured speed is rounded to one decimal first, e.g.
                    ' 145.27 becomes 145.3.
                    If Club_Sensor.DataReady_Lazer = False Then
                        vd.GetClubInformation(vd.BallSpeedFPS, vd.BallVerticalAngle, vd.BallBackSpin, vd.BallSideSpin, Val(vd.BallSideAngle), clubSpeedFPS)
                    Else
                        clubSpeedFPS = Format(Club_Sensor.ClubSpeedLazerFPS, "0.0")
                        vd.GetClubInformation(vd.BallSpeedFPS, vd.BallVerticalAngle, vd.BallBackSpin, vd.BallSideSpin, Val(vd.BallSideAngle), clubSpeedFPS)
                    End If

                    SetBallErrorMsg()

                    ' chkScoreType runs before ScoreType is read; a non-numeric score, or a
                    ' ScoreType matching no case, leaves the score blank.
                    chkScoreType()
                    'determine score type for display and score
                    Select Case ScoreType
                        Case "LE"
                            If IsNumeric(vd.Score) = True Then
                                score = vd.Score
                            Else
                                score = ""
                            End If
                        Case "PTI"
                            If IsNumeric(vd.AnalysisPTI) = True Then
                                score = vd.AnalysisPTI
                            Else
                                score = ""
                            End If
                        Case "None"
                            score = ""
                    End Select
                    lscore.Text = score

                    ' Only a normal shot moves the shot count and MaxShots; a two-click result
                    ' keeps the current shot number.
                    If TwoClick = False Then
                        MaxShots = CurrentShortNbr
                        lShotMaxCnt.Text = CStr(CurrentShortNbr)
                        lShotCnt.Text = CStr(CurrentShortNbr)
                    End If
                    ' Put data in table for Session_shots table
                    insertShotData(uNameID, CurrSessionName, IIf(lClubTag = "1", "vls", lClubTag), Val(lShotCnt.Text), "None", clubSpeedFPS, Val(vd.BallSpeedFPS), Val(vd.BallVerticalAngle), vd.BallBackSpin, vd.BallTotalSpin, vd.BallSideSpin, Val(vd.FlightCarryDRft), vd.BallSideAngle, Val(vd.FlightCarryOLft), vd.FlightFlightTime, vd.FlightMaxHeight, "feet", score, videoFileName, lLessonTag, currVisual, vd.ClubAngleOfAttack, vd.ClubPathAngle, vd.ClubFaceAngle, Val(vd.FlightTotalDRft), Val(vd.FlightTotalOLft), annVideoFileName, annFlagFileName, Val(vd.ClubEffectiveLoft), Val(vd.FlightRollft), Val(vd.BallDescendingAngle), TwoClick)
                    ' Place Data on Screen
                    If CurrLanguage <> "Japanese" Then
                        ' Goldenrod marks a calculated club speed, while a laser-measured one
                        ' takes the ball-speed color; this applies only to non-Japanese displays.
                        If Club_Sensor.DataReady_Lazer = False Then
                            lClubSpeed.ForeColor = Color.Goldenrod
                        Else
                            lClubSpeed.ForeColor = lBallSpeed.ForeColor
                        End If
                    End If
                    SetDisplayValues()
                    ' Launch Angle
                    lLaunch.Text = Format(Val(vd.BallVerticalAngle), "0.0") & My.Resources.MainRes.Degree
                    txtDescendingAngle.Text = Format(Val(vd.BallDescendingAngle), "0.0") & My.Resources.MainRes.Degree

                    'Back Spin
                    lBackSpin.Text = CStr(Val(vd.BallBackSpin))

                    'Side Spin
                    lSideSpin.Tag = Val(vd.BallSideSpin)
                    ' The Tag keeps the signed spin for direction, while the label shows its
                    ' magnitude, e.g. -350 gives Tag -350 and text "350".
                    SetSideSpinGauge(Val(vd.BallSideSpin))
                    lSideSpin.Text = CStr(Math.Abs(Val(vd.BallSideSpin)))

                    'Side Angle
                    lsideAngle.Tag = Val(vd.BallSideAngle)
                    lsideAngle.Text = CStr(Math.Abs(Val(vd.BallSideAngle))) & My.Resources.MainRes.Degree
                    If IsNothing(lsideAngle.Tag) = False Then
                        ' The side-angle wording is derived from the signed value kept in the Tag,
                        ' not from the unsigned label text.
                        lSideAngleTxt.Text = SideAngletxt(Val(lsideAngle.Tag))
                    End If
                    SetSideAngleGauge(Val(vd.BallSideAngle))


                    vImpact1.LaunchAngle = vd.BallVerticalAngle & My.Resources.MainRes.Degree
                    SAImpact1.LaunchAngle = vd.BallVerticalAngle & My.Resources.MainRes.Degree

                    SetImpactValuesFitting(vd.ClubAngleOfAttack, vd.ClubFaceAngle, vd.ClubPathAngle)

                    ' vImpact1 receives the ball path without a degree sign, while SAImpact1 gets
                    ' one appended.
                    vImpact1.BallPath = vd.BallSideAngle
                    SAImpact1.BallPath = vd.BallSideAngle & My.Resources.MainRes.Degree

                    vImpact1.Effective_LaunchAngle = vd.ClubEffectiveLoft & My.Resources.MainRes.Degree
                    SAImpact1.Effective_LaunchAngle = vd.ClubEffectiveLoft & My.Resources.MainRes.Degree

                    ' Both impact views are redrawn only after all their angle properties are set.
                    vImpact1.DrawLines()
                    SAImpact1.DrawLines()

                    ' keep details for club
                    If TwoClick = False Then
                        ' ReDim Preserve grows the array to the shot count plus one and keeps
                        ' earlier shots, e.g. shot 3 gives an upper bound of 4; a two-click result
                        ' reuses the existing slot.
                        ReDim Preserve sShotData(Val(lShotCnt.Text) + 1)
                    End If
                    sShotData(Val(lShotCnt.Text)).backSpin = lBackSpin.Text
                    sShotData(Val(lShotCnt.Text)).ballspeed = CStr(Val(vd.BallSpeedFPS))
                    sShotData(Val(lShotCnt.Text)).carryDist = vd.FlightCarryDRft
                    sShotData(Val(lShotCnt.Text)).carryOffline = vd.FlightCarryOLft
                    sShotData(Val(lShotCnt.Text)).flightTime = vd.FlightFlightTime

                    sShotData(Val(lShotCnt.Text)).clubspeed = CStr(clubSpeedFPS)
                    ' This reads the laser flag before Reset_All_DataReady_Flags clears it further
                    ' down, so the order of these steps matters.
                    sShotData(Val(lShotCnt.Text)).clubspeed_Calculated = IIf(Club_Sensor.DataReady_Lazer = False, True, False)

                    sShotData(Val(lShotCnt.Text)).effectiveLaunchAngle = vd.ClubEffectiveLoft
                    ' Val reads the launch label up to the degree sign, e.g. "12.4°" gives 12.4.
                    sShotData(Val(lShotCnt.Text)).launchAngle = Val(lLaunch.Text)
                    sShotData(Val(lShotCnt.Text)).descendingAngle = Val(vd.BallDescendingAngle)
                    sShotData(Val(lShotCnt.Text)).recID = CurrRecId
                    sShotData(Val(lShotCnt.Text)).score = score
                    sShotData(Val(lShotCnt.Text)).sideAngle = lsideAngle.Tag
                    sShotData(Val(lShotCnt.Text)).sideSpin = lSideSpin.Tag
                    sShotData(Val(lShotCnt.Text)).roll = Val(vd.FlightRollft)
                    sShotData(Val(lShotCnt.Text)).TotalDist = vd.FlightTotalDRft
                    sShotData(Val(lShotCnt.Text)).TotalOffLine = vd.FlightTotalOLft
                    sShotData(Val(lShotCnt.Text)).videoFile = StudentPath & "\" & videoFileName
                    ' The name up to and including the first dot gets "bmp", e.g. "shot5.avi"
                    ' becomes "shot5.bmp"; with no dot InStr is 0, Mid returns "" and the name is
                    ' just "bmp".
                    sShotData(Val(lShotCnt.Text)).BallFile = StudentPath & "\" & Mid(videoFileName, 1, InStr(videoFileName, ".")) & "bmp"
                    sShotData(Val(lShotCnt.Text)).AnnotationVideoFile = annVideoFileName
                    sShotData(Val(lShotCnt.Text)).AnnotationFlagFile = annFlagFileName
                    sShotData(Val(lShotCnt.Text)).clubPath = vd.ClubPathAngle
                    sShotData(Val(lShotCnt.Text)).clubAttack = vd.ClubAngleOfAttack
                    sShotData(Val(lShotCnt.Text)).clubFaceAngle = vd.ClubFaceAngle
                    sShotData(Val(lShotCnt.Text)).TotalSpin = vd.BallTotalSpin
                    sShotData(Val(lShotCnt.Text)).offline = vd.FlightTotalOLft
                    sShotData(Val(lShotCnt.Text)).maxHeight = vd.FlightMaxHeight
                    sShotData(Val(lShotCnt.Text)).Item = IIf(lClubTag = "1", "vls", lClubTag)
                    sShotData(Val(lShotCnt.Text)).DateCreated = Now

                    ' Averages are recalculated after the current shot has been stored in
                    ' sShotData.
                    Call CalcAvg()
                    If TwoClick = False Then
                        ' Test if shot is duplicate and if same then adjust shotnbr
                        Dim k = grdShot.Rows.Count - 1, nbr As Integer
                        ' Rows 1 to k are scanned and each row with the same item sets cnt to that
                        ' row's column-2 value plus one, so the last match wins, e.g. a last match
                        ' showing 3 gives 4.
                        For nbr = 1 To k
                            If CStr(grdShot.GetData(nbr, "Item0")) = txtItem.Text Then ' find a match
                                cnt = grdShot.GetData(nbr, 2) + 1
                            End If
                        Next

                        If cnt = 0 Then cnt = 1
                        ' With no matching row, or an empty grid where k is 0, the shot becomes
                        ' number 1 for this item.
                        If k = 0 Then cnt = 1

                        sShotData(Val(lShotCnt.Text)).shotNbr = cnt
                    End If

                    ' Speeds and distances are converted for display before the row is added; for
                    ' a two-click result cnt is still 0 here.
                    AddRow(txtItem.Text, cnt, Val(score), Convert(Val(vd.BallSpeedFPS), UnitType.Speed, False), Val(vd.BallVerticalAngle), Val(vd.BallTotalSpin), Val(vd.BallBackSpin), Val(vd.BallSideSpin), Val(vd.BallSideAngle), Convert(Val(clubSpeedFPS), UnitType.Speed, False), Convert(Val(vd.FlightCarryDRft), UnitType.Distance, False), Convert(Val(vd.FlightCarryOLft), UnitType.Distance, False), Val(vd.FlightFlightTime), Convert(Val(vd.FlightTotalDRft), UnitType.Distance, False), Format(Convert(Val(vd.FlightMaxHeight), UnitType.Distance, False), "0.0"), vd.DateTime, Val(vd.ClubAngleOfAttack), Val(vd.ClubFaceAngle), Val(vd.ClubPathAngle), Convert(Val(vd.FlightTotalOLft), UnitType.Distance, False), Convert(Val(vd.FlightRollft), UnitType.Distance, False), vd.BallDescendingAngle, TwoClick, 0)

                    ' On the main plot, side spin and side angle are negated for anyone not
                    ' right-handed, while the second plot below receives them unchanged.
                    cp.GetPlotData(Color.Yellow, Val(vd.BallSpeedFPS), Val(vd.BallVerticalAngle), Val(vd.BallBackSpin), Val(vd.BallSideSpin) * IIf(Hand = "Right-handed", 1, -1), Val(vd.BallSideAngle) * IIf(Hand = "Right-handed", 1, -1), Convert(Val(vd.FlightCarryDRft), UnitType.Distance, False), lCarryOffline.Tag)
                    ' AndAlso keeps f.Visible from being read when f is Nothing.
                    If (IsNothing(f) = False AndAlso f.Visible = True) Then
                        f.cp.GetPlotData(Color.Yellow, Val(vd.BallSpeedFPS), Val(vd.BallVerticalAngle), Val(vd.BallBackSpin), Val(vd.BallSideSpin), Val(vd.BallSideAngle), Convert(Val(vd.FlightCarryDRft), UnitType.Distance, False), lCarryOffline.Tag)
                    End If

                    ' Flags are cleared only after the club-speed source has been read for this
                    ' shot.
                    Club_Sensor.Reset_All_DataReady_Flags()
                    lPicBallMsg.Text = ""
                    ' The UI thread is blocked for one second before the process files are copied.
                    Call Threading.Thread.Sleep(1000)
                    CopyVpProcessFiles(videoFileName) ' handle wiz video file copy also
                    If IsNothing(picBall.Image) = False Then
                        picBall.Image.Dispose()
                        picBall.Image = Nothing
                    End If
                    ' After completion the picture shows the overlay bitmap instead of the plain
                    ' one used on termination.
                    picBall.Image = GetPicImage(vpProcessPath & "\vpCompOverlay.bmp")
                    If currVisual = Session.Instruction Then
                        lStatus.SendToBack()
                    End If

                    ' The filename and two-click state are stored in globals before the video
                    ' timer is enabled, and only for a normal shot with video turned on.
                    If TwoClick = False And chkUsingVideo.Checked = True Then
                        gTwoClick = TwoClick
                        gvfileName = StudentPath & "\" & videoFileName
                        tmrVideoCapture.Enabled = True
                    End If

                    If ShowMsg Then fd.AddMsg("Analysis Complete")
            End Select
        End With

    End Sub

    ''' <summary>
    ''' An empty vd.WarnCompositeMsg leaves the label as it is; otherwise the label is shown at 864
    ''' with its height set to the Tag base plus 16, because Idx is always 1.
    ''' </summary>
    Private Sub SetBallErrorMsg()
        Dim s As String = vd.WarnCompositeMsg, Idx As Integer = 0

        Idx = 1
        If Len(s) = 0 Then Exit Sub ' no error message

        lmsgTerminated2.Left = 864
        lmsgTerminated2.Text = s
        lmsgTerminated2.Height = lmsgTerminated2.Tag + 16 * Idx
        lmsgTerminated2.BringToFront()

    End Sub


    Friend Sub SaveAnnotation()
        ' The flag is cleared before saving, so repeated calls, such as each tee off, save the
        ' annotation only once until the flag is set again.
        If AnnotationPlayerFlag = True And Len(annVideoFileName) > 0 Then
            AnnotationPlayerFlag = False
            Player1.SaveAnnotation(StudentPath & "\" & annVideoFileName)
        End If

    End Sub

#End Region

End Class
