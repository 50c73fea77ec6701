' Drives the form's what-if shot table, view switching, video playback buttons and hover images.
' DoAnalysis reads the current flight from profileFitting as a baseline. It then re-simulates a 13
' by 15 grid of launch angles and spin rates around the entered shot, colours each cell against
' the baseline carry, total or roll, and marks the cell nearest the entered shot yellow. swish
' chooses one of three views in the cycle 1, 2, 3, skipping views whose flag is off, and swaps
' panels and title images to match. The video buttons drive Player1 and keep picPlay.Tag at 0 or 1
' in step with the player's state events, and the play button's hover images read that Tag. Timer1
' polls the camera setting and restarts live video while it is not running.
Imports C1.Win.C1FlexGrid

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Classes"

#End Region

#Region "Declarations"

#End Region

#Region "Main Program"
    ''' <summary>
    ''' Row 0 holds the launch-angle headings, column 0 holds the spin headings, and each body cell
    ''' holds the re-simulated value chosen in cmbAnalysis. The first GetFlight runs before any
    ''' FlyBall call, so whatever flight profileFitting currently holds becomes the baseline.
    ''' </summary>
    Private Sub DoAnalysis(ByVal ballSpeed As Double, ByVal launchAngle As Double, ByVal backSpin As Double, ByVal sideSpin As Double, ByVal sideAngle As Double, ByVal TotDist As Double, ByVal Offline As Double)

        ' Speeds under 10 or launch angles under 1 leave the grid untouched. Val returns 0 for
        ' blank or non-numeric text, so an empty speed box exits here.
        If ballSpeed < 10 Or launchAngle < 1 Then Exit Sub

        Dim v As Double
        Dim d As Double
        Dim t As Double
        Dim Roll As Double
        Dim totalOffline As Double
        Dim maxAltitude As Double
        Dim flightTime As Double
        Dim hitRow As Integer
        Dim hitCol As Integer

        Dim LaunchAngleStart As Double
        Dim LaunchAngleEnd As Double

        ' The headings span three degrees either side of the whole-degree part. Int(launchAngle) -
        ' 3 is therefore always below the entered angle and Int(launchAngle) + 3 always above it,
        ' so the hit search below always finds a column. For 12.7 the headings run from 9.0 to
        ' 15.0.
        LaunchAngleStart = Int(launchAngle) - 3
        LaunchAngleEnd = Int(launchAngle) + 3

        ' DrawPlot receives False when called from butAnalyze_Click, because that handler sets
        ' DoAnalysisFlag before calling.
        DrawPlot(Not DoAnalysisFlag)

        'Calculate orginal carry and total

        Call profileFitting.GetFlight(d, v, t, totalOffline, Roll, maxAltitude, flightTime)
        ' d, t and v are the baseline carry, total and offline. Each is multiplied by 3 before
        ' unit conversion, which is the same scaling every simulated value gets below.
        lCarry.Text = Format(Convert(d * 3, UnitType.Distance, False), "0.0")
        lTotalDist.Text = Format(Convert(t * 3, UnitType.Distance, False), "0.0")
        lOffline.Text = Format(Convert(v * 3, UnitType.Distance, False), "0.0")

        'populate the launch angle column heading data
        Dim i As Integer = 1
        ' A six-degree span at step 0.5 gives 13 headings in columns 1 to 13, and the column loop
        ' below assumes exactly that count.
        For x As Double = LaunchAngleStart To LaunchAngleEnd Step 0.5
            grdAnal.SetData(0, i, x, True)
            i += 1
        Next

        'Populate the spinrate row heading
        Dim bsStart As Integer
        Dim bsMin As Integer
        Dim j As Integer
        Dim interval As Integer

        bsStart = 500
        bsMin = 0
        interval = 250

        ' Spin is rounded down to a multiple of 500, then lowered by 1750, which is seven 250
        ' steps. For example, backSpin 3200 gives 3000 - 1750 = 1250, so the rows run from 1250 to
        ' 4750. The start is at least 1750 below backSpin and the top row is 3500 above the start,
        ' so the entered spin always falls inside the rows.
        bsStart = (500 * Math.Floor(backSpin / 500)) - 1750 'start 7 rows below where shooter has a shot


        ' Low spins would produce negative headings, so the start is clamped to 0. For example,
        ' backSpin 1000 gives -750, which becomes rows 0 to 3500. Clamping happens only for spins
        ' under 2000, so that range still covers them.
        If bsStart < bsMin Then bsStart = bsMin

        j = 1
        ' Fills rows 1 to 15 with headings 250 apart.
        While j < 16
            grdAnal.SetData(j, 0, bsStart, True)
            bsStart += interval
            j += 1
        End While

        Dim csBlack As CellStyle
        Dim csRed As CellStyle
        Dim csGreen As CellStyle
        Dim csYellow As CellStyle
        ' The four styles mean: red is more than 1 below the baseline, green is more than 1 above
        ' it, black is within that band, and yellow marks the cell nearest the entered shot.
        csRed = grdAnal.Styles.Add("Red")
        csRed.BackColor = Color.Red
        csRed.ForeColor = Color.White

        csBlack = grdAnal.Styles.Add("Black")
        csBlack.BackColor = Color.Black
        csBlack.ForeColor = Color.White

        csGreen = grdAnal.Styles.Add("Green")
        csGreen.BackColor = Color.LimeGreen
        csGreen.ForeColor = Color.White

        csYellow = grdAnal.Styles.Add("Yellow")
        csYellow.BackColor = Color.Yellow
        csYellow.ForeColor = Color.Black

        Dim done As Boolean = False
        Dim LaunchColumn As Integer
        Dim SpinRow As Integer

        Dim carry1 As Double
        Dim total1 As Double
        Dim roll1 As Double

        Dim leftLaunch As Double
        Dim rightLaunch As Double
        Dim upperSpin As Double
        Dim lowerSpin As Double

        'Convert orignial carry,roll,total to UOM
        d = Convert(d * 3, UnitType.Distance, False)
        ' The baselines are converted once here, so each cell comparison below uses the same
        ' display units and scaling as the simulated values.
        t = Convert(t * 3, UnitType.Distance, False)
        Roll = Convert(Roll * 3, UnitType.Distance, False)

        'Loop through table to find the shot
        For LaunchColumn = 1 To 13
            ' Columns form the outer loop, so cells are visited column by column, top to bottom.
            ' The hit search relies on this order to stop at the smallest qualifying column and,
            ' within it, the smallest qualifying row.
            For SpinRow = 1 To 15
                If LaunchColumn = 1 Then
                    ' In this loop LaunchColumn indexes grid columns, whose row-0 headings are launch
                    ' angles, and SpinRow indexes grid rows, whose column-0 headings are spin
                    ' rates. LaunchColumn runs 1 to 13, which covers the 13 launch headings, and
                    ' SpinRow runs 1 to 15, which covers the 15 spin headings.
                    Call profileFitting.FlyBall(ballSpeed, grdAnal.GetData(0, LaunchColumn), grdAnal.GetData(SpinRow, 0), sideSpin, sideAngle, False) 'Call the simulator to get values
                Else
                    Call profileFitting.FlyBall(ballSpeed, grdAnal.GetData(0, LaunchColumn), grdAnal.GetData(SpinRow, 0), sideSpin, sideAngle, False) 'Call the simulator to get values

                End If


                ' Reads back the flight FlyBall just simulated for this cell's launch and spin
                ' headings.
                Call profileFitting.GetFlight(carry1, v, total1, totalOffline, roll1, maxAltitude, flightTime)

                'Convert simulator values to UOM
                carry1 = Convert(carry1 * 3, UnitType.Distance, False)
                total1 = Convert(total1 * 3, UnitType.Distance, False)
                roll1 = Convert(roll1 * 3, UnitType.Distance, False)

                ' The selector text is matched against both the English literal and the Japanese
                ' resource string, so either UI language works. Text that matches neither writes
                ' and styles no body cell.
                Select Case cmbAnalysis.Text
                    Case "Carry", My.Resources.JapaneseRes.Carry


                        ' The band is plus or minus 1 display unit around the baseline. With a
                        ' baseline carry of 150.0, a value of 148.7 is red, 150.8 is black and
                        ' 151.2 is green, and exactly 149.0 or 151.0 is black.
                        Select Case carry1
                            Case Is < (d - 1)
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csRed)

                            Case Is > (d + 1)
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csGreen)

                            Case Else
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csBlack)
                        End Select

                        grdAnal.SetData(SpinRow, LaunchColumn, carry1, True)


                    ' Total and roll use the same plus-or-minus-1 band, measured against t and
                    ' Roll.
                    Case "Total", My.Resources.JapaneseRes.Total
                        Select Case total1
                            Case Is < (t - 1)
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csRed)
                            Case Is > (t + 1)
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csGreen)
                            Case Else
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csBlack)
                        End Select
                        grdAnal.SetData(SpinRow, LaunchColumn, total1, True)
                    Case "Roll", My.Resources.JapaneseRes.Roll
                        Select Case roll1
                            Case Is < (Roll - 1)
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csRed)
                            Case Is > (Roll + 1)
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csGreen)
                            Case Else
                                grdAnal.SetCellStyle(SpinRow, LaunchColumn, csBlack)
                        End Select
                        grdAnal.SetData(SpinRow, LaunchColumn, roll1, True)
                End Select

                ' Marks the nearest cell only once. The first visited cell whose launch and spin
                ' headings are both at or above the entered values brackets the shot from above,
                ' and its previous column and previous row bracket it from below.
                If Not done Then
                    If grdAnal.GetData(0, LaunchColumn) >= launchAngle And grdAnal.GetData(SpinRow, 0) >= backSpin Then
                        leftLaunch = grdAnal.GetData(0, LaunchColumn) - launchAngle
                        rightLaunch = Math.Abs(grdAnal.GetData(0, LaunchColumn - 1) - launchAngle)
                        upperSpin = grdAnal.GetData(SpinRow, 0) - backSpin
                        lowerSpin = Math.Abs(grdAnal.GetData(SpinRow - 1, 0) - backSpin)

                        ' Picks the closer of the two bracketing columns, and a tie keeps the
                        ' current one. For launch 12.7 the first match is heading 13.0, with a gap
                        ' of 0.3 against 0.2 to 12.5, so the 12.5 column is chosen.
                        If leftLaunch > rightLaunch Then
                            hitCol = LaunchColumn - 1
                        Else
                            hitCol = LaunchColumn
                        End If
                        ' Applies the same rule to spin. For backSpin 3200 the first match is
                        ' 3250, with a gap of 50 against 200 to 3000, so the 3250 row stays.
                        If upperSpin > lowerSpin Then
                            hitRow = SpinRow - 1
                        Else
                            hitRow = SpinRow
                        End If

                        ' When the spin headings start at 0 and backSpin is 0 or less, the match
                        ' lands in row 1 and the comparison can pick row 0, the heading row. This
                        ' line moves it back into the body. Column 0 cannot be picked, because the
                        ' first launch heading is always below launchAngle.
                        If hitRow = 0 Then hitRow = 1
                        ' Yellow is applied after the cell's own colour, and later iterations only
                        ' style later cells, so the yellow is never overwritten.
                        grdAnal.SetCellStyle(hitRow, hitCol, csYellow)
                        done = True
                    End If
                End If
            Next
        Next

    End Sub

#End Region

#Region "Show"

    ''' <summary>
    ''' mode 1 to 3 requests that view, and mode 0 requests view 3. If the requested view's flag is
    ''' off, the next view whose flag is on in the cycle 1, 2, 3 is shown instead.
    ''' </summary>
    Friend Sub swish(Optional ByVal mode As Integer = 0)

        ' Errors are skipped rather than raised, so execution still reaches the last line and
        ' picNav is re-enabled even if a control update fails.
        On Error Resume Next
        picNav.Enabled = False

        Dim i As Integer

        If mode Then
            currVisual = mode - 1
        Else
            'Keep track of the current view
            currVisual = 2
        End If


        currVisual += 1
        If currVisual = 4 Then currVisual = 1

        'check to see if the user has access to the current view

        i = 0
        Dim nextVisual As Integer = currVisual
        ' Checks at most three views, starting from the requested one and wrapping from 3 to 1.
        ' For example, requesting 2 with PracticeView off and FittingView on yields 3. If no flag
        ' is set, currVisual keeps the requested view.
        For i = 1 To 3
            Select Case nextVisual
                Case 1
                    If InstructionView Then currVisual = 1 : Exit For
                Case 2
                    If PracticeView Then currVisual = 2 : Exit For
                Case 3
                    If FittingView Then currVisual = 3 : Exit For
            End Select
            nextVisual += 1
            If nextVisual = 4 Then nextVisual = 1

        Next

        ' Each case hides the other views' panels and picks the title image. Under a ja-JP UI
        ' culture the Japanese resource image is used; otherwise ImageView images 0, 1 or 2 are
        ' used.
        Select Case currVisual
            Case Session.Instruction
                lPracticeInfo.Visible = False
                picNavSm.Visible = False
                txtItem.Visible = True
                panFitting.Visible = False

                Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
                    Case "ja-JP"
                        picTitle.Image = My.Resources.JapaneseRes.Revinstructionlabel
                    Case Else
                        picTitle.Image = ImageView.Images.Item(0)
                End Select

                butScr.Visible = False

                panPractice.Visible = False
                panInstruction.Visible = True


                lSkill.Visible = True

            Case Session.Practice
                picNavSm.Visible = False
                txtItem.Visible = True
                panInstruction.Visible = False
                panFitting.Visible = False

                Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
                    Case "ja-JP"
                        picTitle.Image = My.Resources.JapaneseRes.Revpracticelabel
                    Case Else
                        picTitle.Image = ImageView.Images.Item(1)
                End Select

                panPractice.Visible = True
                butScr.Visible = True
                butScr.BringToFront()
                cp.Visible = True
                ' The practice info label appears only when it has text, while the Instruction and
                ' Fitting views always hide it.
                If Len(lPracticeInfo.Text) > 0 Then
                    lPracticeInfo.Visible = True
                    lPracticeInfo.BringToFront()
                End If

            Case Session.Fitting
                panInstruction.Visible = False
                lPracticeInfo.Visible = False
                picNavSm.Visible = True
                txtItem.Visible = True
                lSkill.Visible = True

                Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
                    Case "ja-JP"
                        picTitle.Image = My.Resources.JapaneseRes.Revfittinglabel
                    Case Else
                        picTitle.Image = ImageView.Images.Item(2)
                End Select

                butScr.Visible = False
                panPractice.Visible = False

                cp.Visible = False
                panFitting.Visible = True
                picNavSm.BringToFront()
        End Select


        picNav.Enabled = True

    End Sub
    ''' <summary>
    ''' Each call creates a new report form and replaces the reference in frmRpt. The form is given
    ''' a back-reference to this form, then shown modeless and topmost.
    ''' </summary>
    Private Sub showReports()
        frmRpt = New frmReports
        frmRpt.SetRef(Me)
        frmRpt.Show()
        frmRpt.BringToFront()
        frmRpt.TopMost = True
    End Sub
#End Region

#Region "Buttons"
    Private Sub butAnalyze_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAnalyze.Click

        ' Setting the flag first makes DoAnalysis pass False to DrawPlot. Ball speed is passed
        ' through Convert with True, while the launch and spin text are used as typed.
        DoAnalysisFlag = True
        Call DoAnalysis(Convert(Val(Me.txtBallSpeed.Text), UnitType.Speed, True), Val(Me.txtLaunch.Text), Val(Me.txtBackSpin.Text), Val(Me.txtSideSpin.Text), Val(Me.txtSideAngle.Text), Val(lTotalDist.Text), Val(lOffline.Text))
    End Sub

    Private Sub picDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDelete.Click
        Try

            ' Does nothing while delShot is disabled. picDelete stays disabled during the delete
            ' and is re-enabled on both the normal path and the exception path, so a failure does
            ' not leave it disabled.
            If Not delShot.Enabled Then Exit Sub
            picDelete.Enabled = False

            ' While a saved session is being viewed, no shot is deleted or prompted for.
            If Not ViewingSavedSession Then
                ' Selects the grid's last row before prompting or deleting.
                grdShot.RowSel = grdShot.Rows.Count - 1

                ' A missing or blank ShowDeleteMsg key counts the same as TRUE, so the
                ' confirmation dialog is the default. Any other value deletes without asking.
                If INI.GetIniKeyValue(VectorProINI, "Shot", "ShowDeleteMsg", "") = "TRUE" Or Trim(INI.GetIniKeyValue(VectorProINI, "Shot", "ShowDeleteMsg", "")) = "" Then
                    Dim dialog As New frmDel
                    dialog.SetRef(Me)
                    dialog.ShowDialog(Me)
                Else
                    Call DeleteLastShot(Val(lShotMaxCnt.Text))
                End If
            End If

            picDelete.Enabled = True
        Catch ex As Exception
            picDelete.Enabled = True
        End Try

    End Sub

    Private Sub picDrawCircle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDrawCircle.Click
        On Error Resume Next
        Player1.circle_tool()
        ' Because errors are skipped, the annotation flag is set even if the tool call fails.
        AnnotationPlayerFlag = True

    End Sub

    Private Sub picDrawLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDrawLine.Click
        On Error Resume Next

        Player1.line_tool()
        AnnotationPlayerFlag = True

    End Sub

    Private Sub picStepForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStepForward.Click
        On Error Resume Next
        Player1.StepForwardVideo()

    End Sub

    Private Sub picStepBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStepBackward.Click
        On Error Resume Next
        Player1.StepBackVideo()
    End Sub

    Private Sub picPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPlay.Click
        On Error Resume Next
        ' A Tag of 0 means not playing. Starting playback does not change Tag here;
        ' Player1_Player_StateChanged sets it to 1 when the player reports Running.
        If picPlay.Tag = 0 Then
            Player1.ReplayVideo_EnterSpeed(1)
        Else
            Player1.pauseVideo()
            picPlay.Tag = 0
        End If

    End Sub

    Private Sub picStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStop.Click
        Player1.pauseVideo()
        Player1.SeekStartVideo()
        picPlay.Tag = 0
        picPlay.Image = ImageButtons.Images(0)
    End Sub

    Private Sub picHalfSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHalfSpeed.Click

        ' Marks the button as playing and shows image 3 straight away, without waiting for the
        ' state event, then plays at rate 0.25.
        picPlay.Tag = 1
        picPlay.Image = ImageButtons.Images(3)
        Player1.ReplayVideo_EnterSpeed(0.25)
    End Sub

    ''' <summary>
    ''' Keeps picPlay's Tag and image in step with the player. Running sets Tag 1 and image 3, Pause
    ''' and Stopped set Tag 0 and image 0, and any other state string changes nothing.
    ''' </summary>
    Private Sub Player1_Player_StateChanged(ByVal State As String) Handles Player1.Player_StateChanged
        Select Case State
            Case "Running"
                picPlay.Tag = 1
                picPlay.Image = ImageButtons.Images(3)
            Case "Pause"
                picPlay.Tag = 0
                picPlay.Image = ImageButtons.Images(0)
            Case "Stopped"
                picPlay.Tag = 0
                picPlay.Image = ImageButtons.Images(0)
        End Select

    End Sub


#End Region

#Region "Button Image Changes"

    ''' <summary>
    ''' Each image button uses three image-list slots, set on MouseDown, MouseLeave and MouseMove
    ''' for its pressed, normal and hover looks. For picDelete these are 5, 3 and 4.
    ''' </summary>
    Private Sub picDelete_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDelete.MouseDown

        picDelete.Image = ImageList1.Images(5)

    End Sub

    Private Sub picDelete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDelete.MouseLeave
        picDelete.Image = ImageList1.Images(3)
    End Sub

    Private Sub picDelete_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDelete.MouseMove
        picDelete.Image = ImageList1.Images(4)
    End Sub

    Private Sub picMag_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picMag.MouseLeave
        picMag.Image = ImageList1.Images(0)
    End Sub

    Private Sub picMag_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMag.MouseMove
        picMag.Image = ImageList1.Images(1)
    End Sub

    Private Sub picMag_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMag.MouseDown
        picMag.Image = ImageList1.Images(2)
    End Sub

    Private Sub PicPenSession_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicPenSession.MouseMove
        PicPenSession.Image = imagePen.Images(1)
    End Sub

    Private Sub PicPenSession_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicPenSession.MouseLeave
        PicPenSession.Image = imagePen.Images(0)
    End Sub


    Private Sub PicPenSession_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicPenSession.MouseDown
        PicPenSession.Image = imagePen.Images(2)
    End Sub

    Private Sub picPlay_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picPlay.MouseLeave
        ' The normal image follows Tag, using 0 when idle and 3 when playing, which matches what
        ' the state handler sets.
        If picPlay.Tag = 0 Then
            picPlay.Image = ImageButtons.Images(0)
        Else
            picPlay.Image = ImageButtons.Images(3)
        End If
    End Sub

    Private Sub picPlay_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPlay.MouseMove
        ' The hover images are 1 and 4, one past each state's normal image.
        If picPlay.Tag = 0 Then
            picPlay.Image = ImageButtons.Images(1)
        Else
            picPlay.Image = ImageButtons.Images(4)
        End If
    End Sub

    Private Sub picStop_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStop.MouseLeave
        ' The half-speed, stop, step-back, step-forward, line and circle buttons each take three
        ' consecutive ImageButtons slots, in leave, move and down order, covering 9 to 26.
        picStop.Image = ImageButtons.Images(12)
    End Sub

    Private Sub picStop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStop.MouseMove
        picStop.Image = ImageButtons.Images(13)
    End Sub

    Private Sub picStop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStop.MouseDown
        picStop.Image = ImageButtons.Images(14)
    End Sub


    Private Sub picHalfSpeed_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picHalfSpeed.MouseLeave
        picHalfSpeed.Image = ImageButtons.Images(9)
    End Sub

    Private Sub picHalfSpeed_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picHalfSpeed.MouseMove
        picHalfSpeed.Image = ImageButtons.Images(10)
    End Sub


    Private Sub picHalfSpeed_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picHalfSpeed.MouseDown
        picHalfSpeed.Image = ImageButtons.Images(11)
    End Sub

    Private Sub picStepBackward_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStepBackward.MouseLeave
        picStepBackward.Image = ImageButtons.Images(15)
    End Sub

    Private Sub picStepBackward_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStepBackward.MouseMove
        picStepBackward.Image = ImageButtons.Images(16)
    End Sub


    Private Sub picStepBackward_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStepBackward.MouseDown
        picStepBackward.Image = ImageButtons.Images(17)
    End Sub

    Private Sub picStepForward_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picStepForward.MouseLeave
        picStepForward.Image = ImageButtons.Images(18)
    End Sub

    Private Sub picStepForward_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStepForward.MouseMove
        picStepForward.Image = ImageButtons.Images(19)
    End Sub
    Private Sub picStepForward_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picStepForward.MouseDown
        picStepForward.Image = ImageButtons.Images(20)
    End Sub

    Private Sub picDrawLine_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDrawLine.MouseLeave
        picDrawLine.Image = ImageButtons.Images(21)
    End Sub

    Private Sub picDrawLine_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawLine.MouseMove
        picDrawLine.Image = ImageButtons.Images(22)
    End Sub
    Private Sub picDrawLine_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawLine.MouseDown
        picDrawLine.Image = ImageButtons.Images(23)
    End Sub

    Private Sub picDrawCircle_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDrawCircle.MouseLeave
        picDrawCircle.Image = ImageButtons.Images(24)
    End Sub

    Private Sub picDrawCircle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawCircle.MouseMove
        picDrawCircle.Image = ImageButtons.Images(25)
    End Sub
    Private Sub picDrawCircle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDrawCircle.MouseDown
        picDrawCircle.Image = ImageButtons.Images(26)
    End Sub



#Region "PicNav"
    Private Sub picNav_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picNav.MouseMove
        ' Splits the control at its midpoint. The left half shows image 2 and sets Tag to Left,
        ' the right half shows image 4 and sets Right, and Refresh repaints at once.
        If e.X < (picNav.Width / 2) Then
            picNav.Image = imageNav.Images(2)
            picNav.Tag = "Left"
        Else
            picNav.Tag = "Right"
            picNav.Image = imageNav.Images(4)
        End If
        picNav.Refresh()
    End Sub
    Private Sub picNav_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picNav.MouseLeave
        ' Leaving the control restores the neutral image 0.
        picNav.Image = imageNav.Images(0)
        picNav.Refresh()
    End Sub

#End Region

#End Region

#Region "Labels"

    'Labels
    Private Sub lShowSkill2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lShowSkill2.MouseLeave
        lShowSkill2.Image = imagePen.Images(0)
    End Sub
    Private Sub lShowSkill2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lShowSkill2.MouseHover
        ' This handler uses MouseHover, which fires once the pointer rests, whereas the other
        ' buttons use MouseMove.
        lShowSkill2.Image = imagePen.Images(1)
    End Sub
    Private Sub lShowSkill2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lShowSkill2.MouseDown
        lShowSkill2.Image = imagePen.Images(2)
    End Sub


    Private Sub lGetUser_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lGetUser.MouseLeave
        lGetUser.Image = imagePen.Images(0)
    End Sub

    Private Sub lGetUser_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lGetUser.MouseMove
        lGetUser.Image = imagePen.Images(1)
    End Sub


    Private Sub lGetUser_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lGetUser.MouseDown
        lGetUser.Image = imagePen.Images(2)
    End Sub


    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Errors are skipped, so a failing camera call does not stop the rest of the tick.
        On Error Resume Next

        Dim t As String
        ' The checkbox is resynced from the INI file only while the options panel is hidden, so
        ' edits in progress there are not overwritten on each tick.
        If Not panOptions.Visible Then
            t = INI.GetIniKeyValue(VectorProINI, "Camera", "Use", "")


            Select Case t
                Case "True"
                    chkUsingVideo.Checked = True
                Case "False"
                    chkUsingVideo.Checked = False
                Case Else
                    ' Any value other than exactly True or False, including a missing key, counts
                    ' as using video.
                    chkUsingVideo.Checked = True
            End Select

        End If

        ' While live video runs, the camera image is 1 and the placeholder is hidden. Otherwise,
        ' with video enabled, the device is checked and live capture restarted on every tick until
        ' it reports running.
        If CVideo.LiveVideoRunning Then
            loptions.Image = imageCamera.Images(1)
            If lvideoPic.Visible Then
                lvideoPic.Visible = False
            End If
        Else
            loptions.Image = imageCamera.Images(0)
            If chkUsingVideo.Checked Then
                CVideo.chkDevice()
                CVideo.LiveStart()
            End If

            ' The placeholder appears when the shot indexed by lShotCnt has a video file name
            ' shorter than five characters, which includes no name at all.
            If Not lvideoPic.Visible And Len(sShotData(Val(lShotCnt.Text)).videoFile) < 5 Then
                lvideoPic.Visible = True
                lvideoPic.BringToFront()
            End If
        End If
    End Sub


#End Region

#Region "Grid Handlers"
    Private Sub grdShot_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdShot.CellChanged
        ' Only edits in column 3 redraw the plot.
        If e.Col = 3 Then
            DrawPlot(False)
        End If


    End Sub

#End Region

End Class
