' Stores measured club and ball values for each shot in the local database and resets or rebuilds
' the form's display around that data. insertShotData either inserts a new tShotData row, reads
' back its identity and derives the shot's video, ball image and annotation file names from the
' current date and that ID, or rewrites the measured columns of a shot already held in sShotData.
' In both cases it hands the file names back through ByRef parameters. resetDisplay clears labels,
' images and, on request, the session array, shot counters and grids through resetGrid, while
' reloadGrid refills the grid from sShotData. The navigation, zoom and live/replay handlers share
' the lShotCnt and lShotMaxCnt text, ZoomFlag and the video controls.
Imports System.Runtime.InteropServices
Imports VectorData
Imports System.Math
Imports System.Threading.Thread

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' UpdateFlag picks the path: False inserts a new row, True updates the stored shot whose
    ''' sShotData index is Val(ShotNbr). VideoFileName, AnnotationVideoName and AnnotationFlagName
    ''' are outputs. Any exception is caught and shown in a message box, and those outputs then keep
    ''' whatever values they had when the failure occurred.
    ''' </summary>
    Private Sub insertShotData(ByVal UserFK As Integer, ByVal SessionName As String, _
          ByVal ClubName As String, ByVal ShotNbr As String, ByVal PlotColor As String, _
          ByVal ClubSpeed As String, ByVal BallSpeed As String, ByVal LaunchAngle As String, ByVal BackSpin As String, _
          ByVal TotalSpin As String, ByVal SideSpin As String, ByVal DownRange As String, _
          ByVal SideAngle As String, ByVal OffLine As String, ByVal FlightTime As String, ByVal MaxHeight As String, ByVal Units As String, ByVal Score As String, ByRef VideoFileName As String, ByVal LessonDesc As String, ByVal SessionType As Session, ByVal ClubAttack As String, ByVal ClubPath As String, _
          ByVal ClubFace As String, _
          ByVal TotalDistance As String, ByVal TotalOffLine As String, ByRef AnnotationVideoName As String, ByRef AnnotationFlagName As String, ByVal EffectiveLaunch As String, _
          ByVal Roll As String, ByVal DescendingAngle As String, Optional ByVal UpdateFlag As Boolean = False)

        Dim cn As System.Data.OleDb.OleDbConnection = Nothing
        Try

            Dim VideoName As String
            Dim BallImageName As String

            Dim Success As Boolean = False

            Dim recCnt As Integer

            Dim sCmd As String

            Dim NewID As Integer

            ' A blank or whitespace-only session name becomes the current date in MM/dd/yyyy form
            ' followed by " Practice Shots".
            If Len(Trim(SessionName)) = 0 Then
                SessionName = Format(Now, "MM/dd/yyyy") & " Practice Shots"
            End If


            ' Opens v.mdb beside the executable through the System.mdw workgroup file. ExitApp
            ' builds the same string, so the two must change together.
            cn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                                                                     Application.StartupPath & "\v.mdb; " & _
                                                                                    "Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin;" & _
                                                                                    " Jet OLEDB:System Database=" & Application.StartupPath & "\System.mdw;" & _
                                                                                    " Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

            If UpdateFlag = False Then
                ' UserFK and SessionType are written straight into the SQL text. The other 28
                ' values are positional "?" parameters, because OleDb ignores parameter names, so
                ' the AddWithValue calls below must follow the column list exactly.
                sCmd = "INSERT INTO tShotData (fk_tCustomer, SessionName, Driver, Shot_Nbr, Plot, Ball_Speed, " & _
                           "Launch, Back_Spin, Total_Spin, Side_Spin, Side_Angle, Club_Speed, Down_Range, " & _
                           "Off_Line, FlightTime, MaxHeight, Units, LaunchEfficiency, LessonType, SessionType, " & _
                           "Activity, Item, ClubAttack, ClubPath, ClubFace, Total_Distance, Total_OffLine, EffectiveLaunch, Roll, DescendingAngle) " & _
                           "values (" & UserFK & ", ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & SessionType & ", ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

                Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sCmd, cn)
                cmd.Parameters.AddWithValue("?", Trim(SessionName))
                cmd.Parameters.AddWithValue("?", Trim(ClubName))
                cmd.Parameters.AddWithValue("?", Trim(ShotNbr))
                ' Appending "" turns a Nothing argument into an empty string, as Trim does for the
                ' other values, so no parameter is ever a null reference.
                cmd.Parameters.AddWithValue("?", PlotColor & "")
                cmd.Parameters.AddWithValue("?", Trim(BallSpeed))
                cmd.Parameters.AddWithValue("?", LaunchAngle & "")
                cmd.Parameters.AddWithValue("?", BackSpin & "")
                cmd.Parameters.AddWithValue("?", TotalSpin & "")
                cmd.Parameters.AddWithValue("?", SideSpin & "")
                cmd.Parameters.AddWithValue("?", SideAngle & "")
                cmd.Parameters.AddWithValue("?", ClubSpeed & "")
                cmd.Parameters.AddWithValue("?", DownRange & "")
                cmd.Parameters.AddWithValue("?", OffLine & "")
                cmd.Parameters.AddWithValue("?", FlightTime & "")
                cmd.Parameters.AddWithValue("?", MaxHeight & "")
                cmd.Parameters.AddWithValue("?", Units & "")
                ' Score is stored in LaunchEfficiency and LessonDesc in LessonType.
                cmd.Parameters.AddWithValue("?", Score & "")
                cmd.Parameters.AddWithValue("?", LessonDesc & "")
                ' Activity and Item are read from the form's controls, not from the arguments.
                cmd.Parameters.AddWithValue("?", Trim(lActivity.Text))
                cmd.Parameters.AddWithValue("?", Trim(txtItem.Text))
                cmd.Parameters.AddWithValue("?", Trim(ClubAttack))
                cmd.Parameters.AddWithValue("?", Trim(ClubPath))
                cmd.Parameters.AddWithValue("?", Trim(ClubFace))
                cmd.Parameters.AddWithValue("?", Trim(TotalDistance))
                cmd.Parameters.AddWithValue("?", Trim(TotalOffLine))
                cmd.Parameters.AddWithValue("?", Trim(EffectiveLaunch))
                cmd.Parameters.AddWithValue("?", Trim(Roll))
                cmd.Parameters.AddWithValue("?", Trim(DescendingAngle))
                cmd.Connection.Open()
                recCnt = cmd.ExecuteNonQuery()

                ' Jet reports @@IDENTITY per connection, so this must run on the same open
                ' connection, before Close. Otherwise the new row's ID is lost.
                cmd = New OleDb.OleDbCommand("SELECT @@IDENTITY", cn)
                NewID = cmd.ExecuteScalar
                cn.Close()

                ' CurrRecId keeps the new row's ID for later use by the form.
                CurrRecId = NewID

                ' The ID digits become part of the format string and pass through as literal text.
                ' For an ID of 57, the names take the form yyMMdd_57.avi, yyMMdd_57.bmp,
                ' yyMMdd_57V.ann and yyMMdd_57F.ann, with the date part taken from Now.
                VideoName = Trim(Format(Now, "yyMMdd_" & NewID)) & ".avi"
                BallImageName = Trim(Format(Now, "yyMMdd_" & NewID)) & ".bmp" 'extension changed 10/1/2015
                VideoFileName = VideoName
                AnnotationVideoName = Trim(Format(Now, "yyMMdd_" & NewID)) & "V.ann"
                AnnotationFlagName = Trim(Format(Now, "yyMMdd_" & NewID)) & "F.ann"
                ' The names depend on the ID, so they can only be written back once the insert has
                ' returned it.
                sCmd = "UPDATE tShotData SET VideoFile = '" & VideoName & "', BallFile = '" & BallImageName & "', AnnotationVideoFile = '" & AnnotationVideoName & "', AnnotationFlagFile = '" & AnnotationFlagName & "' where ID = " & NewID & ";"

                Dim cmd2 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sCmd, cn)
                cmd2.Connection.Open()
                recCnt = cmd2.ExecuteNonQuery()
                cn.Close()

            Else
                ' Only measured and derived columns change. Session, club, units and file columns
                ' stay as first stored. The row is found through the recID of the sShotData entry,
                ' so ShotNbr must be a valid index into that array.
                sCmd = "Update tShotData Set Back_Spin = ?, Side_Spin = ?, " & _
                       "Down_Range = ?, Off_Line = ?, FlightTime = ?, " & _
                       "MaxHeight = ?, LaunchEfficiency = ?, ClubAttack = ?, " & _
                       "Total_Distance = ?, Total_OffLine = ?, " & _
                       "Roll = ?, DescendingAngle = ? " & _
                       "where ID = " & sShotData(Val(ShotNbr)).recID.ToString & ";"

                ' Twelve positional parameters follow in the same order as the twelve SET columns.
                Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(sCmd, cn)
                cmd.Parameters.AddWithValue("?", BackSpin & "")
                cmd.Parameters.AddWithValue("?", SideSpin & "")
                cmd.Parameters.AddWithValue("?", DownRange & "")
                cmd.Parameters.AddWithValue("?", OffLine & "")
                cmd.Parameters.AddWithValue("?", FlightTime & "")
                cmd.Parameters.AddWithValue("?", MaxHeight & "")
                cmd.Parameters.AddWithValue("?", Score & "")
                cmd.Parameters.AddWithValue("?", ClubAttack & "")
                cmd.Parameters.AddWithValue("?", TotalDistance & "")
                cmd.Parameters.AddWithValue("?", TotalOffLine & "")
                cmd.Parameters.AddWithValue("?", Roll & "")
                cmd.Parameters.AddWithValue("?", DescendingAngle & "")
                cmd.Connection.Open()
                recCnt = cmd.ExecuteNonQuery()
                cn.Close()

                ' The names are those the shot's files were stored under, which the file columns
                ' in the database already hold.
                VideoName = Mid(sShotData(Val(ShotNbr)).videoFile, InStrRev(sShotData(Val(ShotNbr)).videoFile, "\") + 1)
                ' InStrRev returns 0 when there is no backslash, so Mid then starts at 1 and keeps
                ' the whole value. "C:\Shots\x_57.bmp" gives "x_57.bmp".
                BallImageName = Mid(sShotData(Val(ShotNbr)).BallFile, InStrRev(sShotData(Val(ShotNbr)).BallFile, "\") + 1)
                VideoFileName = VideoName
                AnnotationVideoName = sShotData(Val(ShotNbr)).AnnotationVideoFile
                AnnotationFlagName = sShotData(Val(ShotNbr)).AnnotationFlagFile

                Return
            End If

        Catch ex As Exception
            ' Closing a connection that is already closed does nothing, so this is harmless
            ' whichever step failed.
            If cn IsNot Nothing Then cn.Close()
            MsgBox("Data Update " & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub


    ' open user info
    Private Sub lGetUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lGetUser.Click
        ' The cached user fields are emptied before frmUser opens non-modally with a reference
        ' back to this form.
        Dim f As New frmUser

        uName = ""
        uAddr = ""
        uCity = ""
        uState = ""
        uZip = ""
        uPhone = ""
        uEmail = ""

        f.SetRef(Me, 0)
        f.Show()

    End Sub

    'Decrement current shot and  update vector
    Private Sub lDecrCurrentShot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lDecrCurrentShot.Click

        Try
            ' lShotCnt holds the current shot number as text, or "--" when there is no session.
            ' Val("--") is 0, so "--" needs its own check to avoid stepping to -1.
            If Val(lShotCnt.Text) = 1 Or lShotCnt.Text = "--" Then
                Return
            End If

            ' Disabling the label during NavigateShots ignores repeated clicks. The Catch turns it
            ' back on if navigation fails.
            lDecrCurrentShot.Enabled = False
            lShotCnt.Text = Val(lShotCnt.Text) - 1
            NavigateShots(Val(lShotCnt.Text))
            lDecrCurrentShot.Enabled = True

        Catch ex As Exception
            lDecrCurrentShot.Enabled = True
        End Try

    End Sub

    'Increment current shot and  update vector
    Private Sub lincrCurrentShot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lincrCurrentShot.Click
        Try
            ' With no session, both labels read "--", so 0 + 1 > 0 and the handler returns.
            If Val(lShotCnt.Text) + 1 > Val(lShotMaxCnt.Text) Then
                Return
            End If

            lincrCurrentShot.Enabled = False
            lShotCnt.Text = Val(lShotCnt.Text) + 1
            NavigateShots(Val(lShotCnt.Text))
            lincrCurrentShot.Enabled = True

        Catch ex As Exception
            lincrCurrentShot.Enabled = True
        End Try
    End Sub


#Region " Options Panel "


    ''' <summary>
    ''' Shutdown runs in this order: save handedness, pause error logging, stop the timer, delete
    ''' rows whose customer key is -1, save annotations, stop the engine, save start panels, stop
    ''' live video and wait, then end the message loop. On any exception it reports the error and
    ''' ends the process with Environment.Exit(0).
    ''' </summary>
    Private Sub ExitApp()

        Try
            INI.WriteIniKeyValue(vpProcessPath & "\" & vpINIFile, "Setup", "Handed", Default_Hand)
            RegUpdateErrorLogging(False)

            Me.Cursor = Cursors.WaitCursor

            Timer1.Enabled = False
            Dim cn As System.Data.OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                                                                        Application.StartupPath & "\v.mdb; " & _
                                                                       "Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin;" & _
                                                                       " Jet OLEDB:System Database=" & Application.StartupPath & "\System.mdw;" & _
                                                                       " Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

            Dim sCmd As String = "Delete ID From tShotData WHERE fk_tCustomer = -1;"

            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sCmd, cn)
            cmd.Connection.Open()
            Dim recCnt As Integer = cmd.ExecuteNonQuery()
            cn.Close()
            SaveAnnotation()
            vd.tmrEngine_Enabled = False
            vd.Engine_ShutDown()

            INI.WriteIniKeyValue(VectorProINI, "Fitting", "StartPanel", Trim(currVisualFitting))
            INI.WriteIniKeyValue(VectorProINI, "Main", "StartPanel", Trim(currVisual))

            CVideo.ShowLastImage = False
            CVideo.LiveStop()
            Application.DoEvents()
            ' DoEvents and the 1.3 second pause give pending messages and the live-video stop time
            ' to finish before ExitThread ends the message loop.
            Sleep(1300)

            ' ExitThread only ends the message loop, so the lines after it still run as the method
            ' returns.
            Application.ExitThread()

            Me.Cursor = Cursors.Default
            RegUpdateErrorLogging(True)

        Catch ex As Exception
            RegUpdateErrorLogging(True)
            Me.Cursor = Cursors.Default
            MsgBox("Error in shutdown: " & vbCrLf & ex.Message & vbCrLf & vbCrLf & vbCrLf & "Trace: " & vbCrLf & ex.StackTrace & vbCrLf & vbCrLf & vbCrLf & "Source: " & vbCrLf & ex.Source)
            Environment.Exit(0)
        End Try

    End Sub

    ' show options panel
    Private Sub loptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loptions.Click

        ' The options panel is made 2 pixels wider and taller than Panel2 so it fully covers it.
        panOptions.Width = Panel2.Width + 2
        panOptions.Height = Panel2.Height + 2

        panOptions.BringToFront()
        panOptions.Visible = True

        ' Only an exact "False" in the Camera/Use INI key unchecks video. A missing or any other
        ' value checks it.
        Dim usevideo As String = INI.GetIniKeyValue(VectorProINI, "Camera", "Use", "")
        Select Case usevideo

            Case "True"
                chkUsingVideo.Checked = True

            Case "False"
                chkUsingVideo.Checked = False

            Case Else
                chkUsingVideo.Checked = True
        End Select

    End Sub


    Private Sub Form1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 13 is Enter, which triggers swish for the current visual.
        If Asc(e.KeyChar) = 13 Then
            swish(currVisual)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Both impact views go back to the driver image before their Reset, so a cleared display
    ''' always shows that image.
    ''' </summary>
    Private Sub resetImpact()
        vImpact1.UseDriverImage = True
        SAImpact1.UseDriverImage = True
        vImpact1.Reset()
        SAImpact1.Reset()
    End Sub

    ' reset display for new user or session
    Friend Sub resetDisplay(ByVal includingCounter As Boolean, Optional ByVal ResetNameActivity As Boolean = True)
        ' resetDisplayFlag stays True while the reset runs. With On Error Resume Next, a failing
        ' step is skipped and the rest still runs, so the flag is always cleared at the end.
        resetDisplayFlag = True
        On Error Resume Next

        loadingDataFlag = False
        ViewingSavedSession = False

        lBallSpeed.Text = "---"
        lClubSpeed.Text = "---"
        lLaunch.Text = "---   "
        txtDescendingAngle.Text = "---   " ' added 2/28/2018
        lBackSpin.Text = "---"
        lSideSpin.Text = "---"
        lSideSpinTxt.Text = "---"
        lsideAngle.Text = "---"
        lSideAngleTxt.Text = "---"
        lTotalDistance.Text = "---"
        lCarryDistance.Text = "---"
        lCarryOffline.Text = "---"
        lscore.Text = "---"
        resetImpact()

        lCarryDistanceAvg.Text = "---"
        lCarryOfflineAvg.Text = "---"
        lTotalDistanceAvg.Text = "---"
        txtBallSpeed.Text = ""
        txtBackSpin.Text = ""
        txtLaunch.Text = ""
        txtSideSpin.Text = ""
        txtSideAngle.Text = ""

        lCarry.Text = ""
        lOffline.Text = ""
        lTotalDist.Text = ""

        If ResetNameActivity Then
            ' Under a Japanese UI culture, label text comes from resources. SkillEng always keeps
            ' the English prompt for later translation.
            Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
                Case "ja-JP"
                    SkillEng = "Select Activity ..." 'to be uesed in applyTraineeLang in TraineeLanguage.vb 12/25/2018
                    lSkill.Text = My.Resources.JapaneseRes.lskill1
                    lCustName.Text = My.Resources.JapaneseRes.lSkill2

                Case Else
                    SkillEng = "Select Activity ..." 'to be uesed in applyTraineeLang in TraineeLanguage.vb 12/25/2018
                    lSkill.Text = "Select Activity ..."
                    lCustName.Text = "Select Student ..."

            End Select
            CurrSessionName = ""
            lActivity.Text = ""
            uName = ""
        End If
        lPracticeInfo.Text = ""
        lPracticeInfo.Visible = False

        ' The message is hidden by moving it off-screen to the left rather than by clearing
        ' Visible.
        If lmsgTerminated2.Left > 0 Then
            lmsgTerminated2.Left = -500
        End If

        cp.LoadPracticeImage(cp.PraticeImagePathFileNameBase, 2)
        cp.PracticeInfo_Visible = False

        ' The same practice-image reset is applied to f's cp only when f exists and is visible.
        If IsNothing(f) = False Then
            If f.Visible Then
                f.cp.LoadPracticeImage(cp.PraticeImagePathFileNameBase, 2)
                f.cp.PracticeInfo_Visible = False
            End If
        End If
        '10/2/2016 - reset profile chart and clear data 

        profileFitting.clearProfile()
        ' Both profile charts are cleared on every reset, including one without the counter.
        ProfileInstruction.clearProfile()

        If includingCounter Then
            ' Zoom is undone through SmallMag before the player is cleared, so the ball panel
            ' returns to its thumbnail size.
            If ZoomFlagLoad Then picMagSmall_Click(Nothing, Nothing)
            SaveAnnotation()
            Player1.clearAnnotation()
            Player1.setPlayerFile = ""
            Player1._viewer.Image = Nothing
            Player1.setPlayerFile = ""

            ' If live video is running, the capture view goes to the front and the replay button
            ' is shown. Otherwise the live button and video picture are shown.
            If CVideo.LiveVideoRunning Then
                If picLive.Visible Then
                    picLive.Visible = False 'reset the image so it will be processed
                End If
                If picReplay.Visible = False Then
                    picReplay.Visible = True
                    picReplay.BringToFront()
                End If
                CVideo.BringToFront()
            Else
                If picLive.Visible = False Then
                    picLive.Visible = True
                End If
                picLive.BringToFront()
                If lvideoPic.Visible = False Then
                    lvideoPic.Visible = True
                End If
                lvideoPic.BringToFront()
            End If


            If IsNothing(Default_Hand) = False Then

                INI.WriteIniKeyValue(vpProcessPath & "\" & vpINIFile, "Setup", "Handed", Default_Hand)

            End If

            'Clear the class arrays
            ReDim sShotData(0)

            ' reset shot counter
            lShotCnt.Text = "--"
            ' The "--" values make both navigation handlers return at once until a new shot sets
            ' the counters.
            lShotMaxCnt.Text = "--"
            ' With CurrentShortNbr at 0, reloadGrid skips CalcAvg.
            CurrentShortNbr = 0
            resetGrid()

            ' shot video and ball image
            If IsNothing(picBall.Image) = False Then
                ' The image is disposed before the reference is dropped so its bitmap resources
                ' are released at once.
                picBall.Image.Dispose()
                picBall.Image = Nothing
            End If


        End If


        resetDisplayFlag = False

    End Sub

    ' resets shot data grid
    Friend Sub resetGrid()

        ' Rows are removed from index 1 until only the header row is left. Then rows 1 to 15 and
        ' columns 1 to 13 of grdAnal are emptied and given the white style.
        Dim gridRowCnt, cc, rrr As Integer
        Dim csWhite As C1.Win.C1FlexGrid.CellStyle

        If grdShot.Rows.Count > 1 Then
            For gridRowCnt = 1 To grdShot.Rows.Count
                If grdShot.Rows.Count = 1 Then
                    Exit For
                Else
                    grdShot.RemoveItem(1)
                End If
            Next
        End If
        csWhite = grdShot.Styles.Add("White") ' have grid on a gray background with white row color
        csWhite.BackColor = Color.White
        csWhite.ForeColor = Color.Black

        For cc = 1 To 13
            For rrr = 1 To 15
                grdAnal.SetCellStyle(rrr, cc, csWhite)
                grdAnal.SetData(rrr, cc, Nothing, True)
            Next
        Next

    End Sub


    ''' <summary>
    ''' Drops the last character when more than one character follows the first ".". "12.5°" has
    ''' length 5 and its dot at 3, so 5 - 3 = 2 &gt; 1 gives "12.5". "12.5" gives 4 - 3 = 1 and
    ''' stays unchanged.
    ''' </summary>
    Private Function StripDegree(ByVal sValue As String) As String
        If Len(sValue) > 0 Then
            If Len(sValue) - InStr(sValue, ".") > 1 Then
                Return (Mid(sValue, 1, Len(sValue) - 1))
            Else
                Return (sValue)
            End If
        Else
            Return sValue
        End If
    End Function

    ' reload the grid with entire session shot data (single user)
    Friend Sub reloadGrid()
        ' itemShotNbr numbers shots within each run of the same Item. Items A, A, B are numbered
        ' 1, 2, 1. Rows come from sShotData indices 1 to the value shown in lShotMaxCnt.
        Dim prevItem As String = ""
        Dim shtcnt As Integer
        Dim itemShotNbr As Integer = 0

        loadingDataFlag = True
        For shtcnt = 1 To Val(lShotMaxCnt.Text)

            If prevItem <> sShotData(shtcnt).Item Then
                itemShotNbr = 1
                prevItem = sShotData(shtcnt).Item
            End If

            ' loadingDataFlag goes False from the shot just before the current one. With
            ' CurrentShortNbr 5, the flag is False for shots 4 and 5. When the current shot is 1,
            ' it is False for all rows.
            If shtcnt = CurrentShortNbr - 1 Or CurrentShortNbr = 1 Then
                loadingDataFlag = False
            End If

            ' Speeds and distances go through Convert for the display units. The club angles have
            ' their last character stripped before Val; the launch angle is kept as a number.
            AddRow(sShotData(shtcnt).Item, itemShotNbr, Val(sShotData(shtcnt).score), Convert(Val(sShotData(shtcnt).ballspeed), UnitType.Speed, False), Val(sShotData(shtcnt).launchAngle), Val(sShotData(shtcnt).TotalSpin), Val(sShotData(shtcnt).backSpin), Val(sShotData(shtcnt).sideSpin), Val(sShotData(shtcnt).sideAngle), Convert(Val(sShotData(shtcnt).clubspeed), UnitType.Speed, False), Convert(Val(sShotData(shtcnt).carryDist), UnitType.Distance, False), Convert(Val(sShotData(shtcnt).carryOffline), UnitType.Distance, False), Val(sShotData(shtcnt).flightTime), Convert(Val(sShotData(shtcnt).TotalDist), UnitType.Distance, False), Format(Convert(CDbl(sShotData(shtcnt).maxHeight), UnitType.Distance, False), "0.0"), sShotData(shtcnt).DateCreated, Val(StripDegree(sShotData(shtcnt).clubAttack)), Val(StripDegree(sShotData(shtcnt).clubFaceAngle)), Val(StripDegree(sShotData(shtcnt).clubPath)), Format(Convert(CDbl(sShotData(shtcnt).TotalOffLine), UnitType.Distance, False), "0.0"), Format(Convert(CDbl(sShotData(shtcnt).roll), UnitType.Distance, False), "0.0"), CDbl(sShotData(shtcnt).descendingAngle), False, 0)


            itemShotNbr = itemShotNbr + 1
        Next shtcnt
        loadingDataFlag = False

        If CurrentShortNbr > 0 Then
            ' Averages are recalculated only when a current shot exists.
            CalcAvg()
        End If

    End Sub

    ''' <summary>
    ''' Shows the live capture over the replay player and swaps which of the two buttons is visible.
    ''' </summary>
    Private Sub picLive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLive.Click
        CVideo.BringToFront()
        Player1.SendToBack()

        picLive.Visible = False
        picReplay.Visible = True
        picReplay.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the replay player over the live capture and swaps the buttons back.
    ''' </summary>
    Private Sub picReplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picReplay.Click
        Player1.BringToFront()
        CVideo.SendToBack()

        picLive.Visible = True
        picReplay.Visible = False
        picLive.BringToFront()
    End Sub

    ''' <summary>
    ''' picMag stays disabled while the engine view is enlarged to 675 by 524 in panEngine, which
    ''' blocks repeated clicks.
    ''' </summary>
    Private Sub picMag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMag.Click
        picMag.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        vd.Engine_ShowTwoClick(panEngine.Handle, 0, 0, 675, 524)

        ' make sure
        '   latest image of shot is displayed in
        '   zoomed or large picture because it re-size screen
        '   live image is not the same as last shot

        ZoomFlag = True
        ZoomFlagLoad = True

        ' reshow the shot

        If Val(lShotCnt.Text) > 0 Then
            ' Val("--") is 0, so nothing loads without a shot. Every ".b" in the file name becomes
            ' "pv.b", so "x_57.bmp" loads "x_57pv.bmp".
            vd.VectorProAction(VectorData.vData.vpCmd.VP_CMD_LOAD_IMAGE_FILE, 0, 0, sShotData(Val(lShotCnt.Text)).BallFile.Replace(".b", "pv.b"))
        End If

        panPicBall.BringToFront()
        panPicBall.Visible = False
        panPicBall.Width = 712 'set the large video player width to completely cover the form
        panPicBall.Height = 585
        ' Height minus panel height places the 712 by 585 panel against the form's bottom and
        ' right edges. It is hidden while resizing and then shown.
        panPicBall.Top = Me.Height - panPicBall.Height
        panPicBall.Left = Me.Width - panPicBall.Width
        panPicBall.Visible = True

        picBall.Visible = False

        picMag.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    'small magnify reset to off line by clicking small white magnify
    Private Sub picMagSmall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMagSmall.Click
        SmallMag()
    End Sub

    ''' <summary>
    ''' Restores the 160 by 120 ball thumbnail at its fixed spot and clears all zoom state.
    ''' resetDisplay relies on this through picMagSmall_Click.
    ''' </summary>
    Private Sub SmallMag()
        ZoomFlag = False
        ZoomFlagLoad = False
        ZoomCnt = 0
        panPicBall.Top = 639
        panPicBall.Left = 857
        picBall.Top = 0
        picBall.Left = 0
        panPicBall.Width = 160 '120
        panPicBall.Height = 120
        picBall.Width = 160 '120
        picBall.Height = 120 '90
        picBall.Visible = True

        ' The terminated message is raised above the panel only when it is visible and has text.
        If lmsgTerminated2.Visible = True And Len(lmsgTerminated2.Text) > 0 Then lmsgTerminated2.BringToFront()
    End Sub

End Class
