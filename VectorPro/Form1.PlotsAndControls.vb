' Draws ball flights onto two profile views, loads a clicked shot row into the analysis fields,
' and runs the main form's navigation, export, camera, dial and practice-screen controls. DrawPlot
' clears the fitting view, adds the typed analysis flight when DoAnalysisFlag is set, plots each
' coloured grid row, then redraws the instruction view from the text boxes. Every plotting routine
' follows the same order: set AdjTopViewHeight where used, SetBaseImages, one or more
' PlotBallFlight calls, SavePlotImages, ShowTopSideViewImages. Speeds reach the plots through
' Convert with ReverseToFeet True, so they arrive in feet per second whatever speedUnit is.
Option Explicit On 

Imports Leadtools.Codecs
Imports Leadtools
Imports Leadtools.WinForms
Imports C1.Win.C1FlexGrid
Imports System.Threading
Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' The top view's height above the field, the same as the instruction view's.
    Private Const Y_DistAboveField As Double = 20

    ' This sub plots the ball flights on the ProfileView
    Private Sub DrawPlot(Optional ByVal DrawLastRowYellow As Boolean = True)
        ' Errors on any row are skipped and the loop carries on, so one bad cell does not stop the
        ' other flights from being drawn.
        On Error Resume Next
        With grdShot
            Dim col As Color
            Dim ndx As Integer
            Dim fColor As Boolean = False
            Dim drawTop As Boolean
            Dim digits As Integer = 0
            Dim i As Integer
            Dim startRow As Integer = 1
            Dim numRecs As Integer
            ' Rows start at 1 and end at Rows.Count - 1, so row 0 is never read as a shot; that
            ' last index is also what the "None" and last-row checks compare against.
            numRecs = grdShot.Rows.Count - 1
            drawTop = False

            ' The height must be set before SetBaseImages so the fresh base images use it.
            profileFitting.AdjTopViewHeight = Y_DistAboveField
            profileFitting.SetBaseImages()
            ' The typed flight is plotted first, on the freshly reset images, before any grid row.
            PlotUserSubmittedBallFlight()


            For i = startRow To numRecs
                ' The Plot cell names the colour; for example a row with "Red" and BallSpeed 120
                ' is drawn red. A "None" row is drawn only when it is the last row and
                ' DrawLastRowYellow is True, and then in yellow.
                Select Case grdShot.GetData(i, "Plot")
                    Case "Blue"
                        col = Color.Blue
                        fColor = True
                    Case "Red"
                        col = Color.Red
                        fColor = True
                    Case "Green"
                        col = Color.Green
                        fColor = True
                    Case "Purple"
                        col = Color.Purple
                        fColor = True
                    Case "Yellow"
                        col = Color.Yellow
                        fColor = True
                    Case "Black"
                        col = Color.Black
                        fColor = True
                    Case "Orange"
                        col = Color.Orange
                        fColor = True
                    Case "None"
                        If i = grdShot.Rows.Count - 1 Then
                            If DrawLastRowYellow = True Then
                                col = Color.Yellow
                                fColor = True
                            End If
                        End If
                End Select

                If fColor Then
                    ' fColor is cleared on each use so the next row is drawn only if its own Plot
                    ' cell picks a colour; col itself carries over unchanged.
                    fColor = False
                    ' Rows with no positive ball speed, including blank or non-numeric cells, are
                    ' never plotted.
                    If Val(.GetData(i, "BallSpeed")) > 0 Then
                        drawTop = True
                        If i <> grdShot.Rows.Count - 1 Then
                            profileFitting.PlotBallFlight(Convert(.GetData(i, "BallSpeed"), UnitType.Speed, True), .GetData(i, "LaunchAngle"), .GetData(i, "BackSpin"), .GetData(i, "SideSpin"),
                                                 .GetData(i, "SideAngle"), col)
                        Else
                            ' For a saved session, the last row is drawn only if it has its own
                            ' colour, so a trailing "None" row stays undrawn even when
                            ' DrawLastRowYellow asks for yellow.
                            If (ViewingSavedSession) Then
                                'Plot all points untill NONE and plot last one yellow
                                If (grdShot.GetData(i, "Plot") <> "None") Then
                                    profileFitting.PlotBallFlight(Convert(.GetData(i, "BallSpeed"), UnitType.Speed, True), .GetData(i, "LaunchAngle"), .GetData(i, "BackSpin"), .GetData(i, "SideSpin"),
                                     .GetData(i, "SideAngle"), col)
                                End If
                            Else
                                profileFitting.PlotBallFlight(Convert(.GetData(i, "BallSpeed"), UnitType.Speed, True), .GetData(i, "LaunchAngle"), .GetData(i, "BackSpin"), .GetData(i, "SideSpin"),
                                    .GetData(i, "SideAngle"), col)

                            End If
                        End If
                    End If
                End If
            Next i

            ' The instruction view is rebuilt from the text boxes every time, independent of the
            ' grid rows.
            SinglePlotInstruction(Convert(Val(txtBallSpeed.Text), UnitType.Speed, True), Val(txtLaunch.Text), Val(txtBackSpin.Text), Val(txtSideSpin.Text), Val(txtSideAngle.Text), Color.Yellow)

            ' Saving and showing come last so the shown images hold every flight drawn above.
            profileFitting.SavePlotImages()
            profileFitting.ShowTopSideViewImages()

        End With
    End Sub
    ' The what-if figures the user typed for an analysis are drawn yellow on the fitting view.
    Private Sub PlotUserSubmittedBallFlight()
        ' DoAnalysisFlag is set by grdShotClick and cmbAnalysis_SelectedIndexChanged, so a row
        ' click or an analysis change makes the next DrawPlot include the typed flight.
        If DoAnalysisFlag Then profileFitting.PlotBallFlight(Convert(Val(txtBallSpeed.Text), UnitType.Speed, True), Val(txtLaunch.Text), Val(txtBackSpin.Text), Val(txtSideSpin.Text), Val(txtSideAngle.Text), Color.Yellow)
    End Sub
    ''' <summary>
    ''' Resets the fitting view and draws a single flight in yellow over the base images, then saves
    ''' and shows it.
    ''' </summary>
    Private Sub SinglePlotFitting(ballSpeed As Double, launchAngle As Double, backSpin As Double, sideSpin As Double, sideAngle As Double, ballColor As Color)
        profileFitting.SetBaseImages()
        profileFitting.PlotBallFlight(ballSpeed, launchAngle, backSpin, sideSpin, sideAngle, Color.Yellow)
        profileFitting.SavePlotImages()
        profileFitting.ShowTopSideViewImages()
    End Sub
    ''' <summary>
    ''' Same sequence as SinglePlotFitting, but on the instruction view and with the top-view height
    ''' set first.
    ''' </summary>
    Private Sub SinglePlotInstruction(ballSpeed As Double, launchAngle As Double, backSpin As Double, sideSpin As Double, sideAngle As Double, ballColor As Color)
        ProfileInstruction.AdjTopViewHeight = Y_DistAboveField
        ProfileInstruction.SetBaseImages()
        ProfileInstruction.PlotBallFlight(ballSpeed, launchAngle, backSpin, sideSpin, sideAngle, Color.Yellow)
        ProfileInstruction.SavePlotImages()
        ProfileInstruction.ShowTopSideViewImages()
    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
        ' Any text other than "vls" moves the box 10 pixels right of the litem label, shows the
        ' full text as a tooltip and becomes lClubTag.
        If txtItem.Text <> "vls" Then
            txtItem.Left = litem.Left + litem.Width + 10
            TipStudent.SetToolTip(txtItem, txtItem.Text)
            lClubTag = txtItem.Text

        End If
    End Sub

    Private Sub lSkill_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lSkill.TextChanged

        ' While a reset is already running, the change is ignored so resetDisplay is not
        ' re-entered.
        If resetDisplayFlag Then
            Exit Sub
        End If
        ' In a saved session a skill change never resets the display; live, it resets only when
        ' SkillEng does not contain "Activ".
        If Not ViewingSavedSession Then
            If InStr(SkillEng, "Activ") > 0 Then
                Exit Sub
            Else
                resetDisplay(True)
            End If
        End If
    End Sub


    Private Sub grdShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdShot.Click
        ' The flag is True only for the length of the reload and is cleared right after it.
        grdClickRowFlag = True
        grdShotClick(grdShot.Row)
        grdClickRowFlag = False
    End Sub

    ''' <summary>
    ''' Loads one grid row into the impact displays and the analysis text boxes, then hands off to
    ''' grdNavigate. A grid with only its header row does nothing; rowReload 0 is read as row 1, and
    ''' negative rows are skipped.
    ''' </summary>
    Friend Sub grdShotClick(Optional ByVal rowReload As Integer = 1)
        With grdShot
            Dim currRow As Integer
            If .Rows.Count < 2 Then
                'Nothing to display
                Exit Sub
            End If
            currRow = rowReload
            If rowReload = 0 Then
                If grdShot.Rows.Count >= 1 Then
                    currRow = 1
                End If
            End If
            If currRow > 0 Then
                grdShot.RowSel = currRow
                ' gets called when the user clicks on the grid to display
                SetImpactValuesFitting(grdShot.GetData(currRow, "AngleOfAttack"), grdShot.GetData(currRow, "FaceAngle"), grdShot.GetData(currRow, "ClubPath"))
                ' Setting the flag here makes the next DrawPlot add these figures as the typed
                ' flight.
                DoAnalysisFlag = True
                ' Values are formatted to the same precision as the grid: one decimal for speed
                ' and angles, whole numbers for spins.
                txtBallSpeed.Text = Format(grdShot.GetData(currRow, "BallSpeed"), "0.0")
                txtBackSpin.Text = Format(grdShot.GetData(currRow, "BackSpin"), "0")
                txtLaunch.Text = Format(grdShot.GetData(currRow, "LaunchAngle"), "0.0")
                txtSideSpin.Text = Format(grdShot.GetData(currRow, "SideSpin"), "0")
                txtSideAngle.Text = Format(grdShot.GetData(currRow, "SideAngle"), "0.0")
                ' Both impact displays get the launch angle with a degree sign, taken from the
                ' already formatted text.
                vImpact1.LaunchAngle = txtLaunch.Text & My.Resources.MainRes.Degree
                SAImpact1.LaunchAngle = txtLaunch.Text & My.Resources.MainRes.Degree

                grdNavigate(currRow, grdShot.Rows.Count)
            End If
        End With
    End Sub

    ''' <summary>
    ''' For a row whose "shot" value is positive, counts the shot rows from row 1 up to the selected
    ''' row to get its ordinal, then shows that count and navigates to it. For example, with shot
    ''' values 1, 0, 2, 3 in rows 1 to 4, selecting row 4 gives 3. Any other row starts an analysis
    ''' by clicking butAnalyze.
    ''' </summary>
    Friend Sub grdNavigate(ByVal SelRow As Long, ByVal totalRows As Long)
        On Error Resume Next
        Dim i As Integer
        Dim ncnt As Integer = 0

        If grdShot.GetData(SelRow, "shot") > 0 Then
            'We are shot, so count how many shots there are
            For i = 1 To SelRow
                If grdShot.GetData(i, "shot") > 0 Then ncnt = ncnt + 1
            Next i
            If ncnt > 0 Then
                lShotCnt.Text = ncnt
                NavigateShots(ncnt)
            End If
        Else
            butAnalyze.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Each of the three angles is copied to both impact displays with a degree sign appended, so
    ''' the two always show the same figures.
    ''' </summary>
    Private Sub SetImpactValuesFitting(ByVal AngleOfAttack As String, ByVal FaceAngle As String, ByVal ClubPath As String)
        vImpact1.AttackAngle = AngleOfAttack & My.Resources.MainRes.Degree
        SAImpact1.AttackAngle = AngleOfAttack & My.Resources.MainRes.Degree
        vImpact1.ClubFaceAngle = FaceAngle & My.Resources.MainRes.Degree
        SAImpact1.ClubFaceAngle = FaceAngle & My.Resources.MainRes.Degree
        vImpact1.ClubPath = ClubPath & My.Resources.MainRes.Degree
        SAImpact1.ClubPath = ClubPath & My.Resources.MainRes.Degree
    End Sub


    '************************************ tNavigate Start
    Private Sub picNav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNav.Click
        ' The Tag holds which half of the button the pointer is over; the left half steps back one
        ' view and the right half steps forward.
        If picNav.Tag = "Left" Then
            picNav.Image = imageNav.Images(1)
            swish(currVisual - 1)
        Else
            picNav.Image = imageNav.Images(3)
            swish(currVisual + 1)
        End If
    End Sub
    '********************************** tNavigate End


    Private Sub butCancelCamera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancelCamera.Click
        panOptions.Visible = False
        'Return original settings
        If INI.GetINIKeyValue(VectorProINI, "Camera", "Use") = "True" Then
            chkUsingVideo.Checked = True
        Else
            chkUsingVideo.Checked = False
        End If
    End Sub

    Private Sub butOkOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOkOptions.Click
        panOptions.Visible = False
        ' The choice is stored in the INI file first; turning video on starts the stream and hides
        ' the placeholder picture.
        If (chkUsingVideo.Checked = True) Then
            INI.WriteINIKeyValue(VectorProINI, "Camera", "Use", "True")
            StartVideoStream()

            If lvideoPic.Visible = True Then
                lvideoPic.Visible = False
            End If
        Else
            INI.WriteINIKeyValue(VectorProINI, "Camera", "Use", "False")

            ' Turning video off stops the live feed, frees memory, resets the device file and
            ' brings the placeholder picture back to the front.
            CVideo.LiveStopReleaseMemory()
            FlushMemory()
            CVideo.resetDeviceFile()
            If lvideoPic.Visible = False Then
                lvideoPic.Visible = True
                lvideoPic.BringToFront()
            End If
        End If
    End Sub

    '****************************** Analyze start
    Private Sub cmbAnalysis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnalysis.SelectedIndexChanged
        ' The analysis runs again on the typed figures, with the speed turned back to feet per
        ' second and distance and offline read from their labels.
        DoAnalysisFlag = True
        DoAnalysis(Convert(Val(txtBallSpeed.Text), UnitType.Speed, True), Val(txtLaunch.Text), Val(txtBackSpin.Text), Val(txtSideSpin.Text),
            Val(txtSideAngle.Text), Val(lTotalDist.Text), Val(lOffline.Text))
    End Sub
    '************************************ Analyze end

    Private Sub ShowOptions()
        ' The options form is shown modelessly with a reference back to this form.
        Dim f As New frmOption
        f.SetRef(Me)
        f.Show()
    End Sub


    '******************************* tExcel Click start
    Private Sub picExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picExcel.Click
        'Save in excel format
        Try
            ' The grid, header cells included, is written to shot.xls in the startup folder and
            ' that file is then opened with Help.ShowHelp.
            grdShot.SaveExcel(Application.StartupPath & "\shot.xls", "Sheet1", FileFlags.IncludeFixedCells)
            Help.ShowHelp(Me, Application.StartupPath & "\shot.xls")
        Catch ex As Exception
            MsgBox("Error SaveExcel: " & ex.Message)
        End Try
    End Sub
    '*********************************** tExcel Click end


    '******************************* tTab Click start 
    Private Sub picTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTab.Click
        Try
            Dim strg As String
            ' Same as the Excel export but as tab-separated text in shot.txt.
            grdShot.SaveGrid(Application.StartupPath & "\shot.txt", FileFormatEnum.TextTab, FileFlags.IncludeFixedCells)
            Help.ShowHelp(Me, Application.StartupPath & "\shot.txt")
        Catch ex As Exception
            MsgBox("Error SaveTab: " & ex.Message)
            Exit Sub
        End Try
    End Sub
    '************************* tTab Click end


    '********************** Side Spin Txt Update ********************************
    Private Sub lSideSpin_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lSideSpin.TextChanged
        ' The descriptive text comes from the label's Tag, not from its shown text.
        lSideSpinTxt.Text = SideSpinTxt(lSideSpin.Tag)
    End Sub
    Private Sub lsideAngle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsideAngle.TextChanged
    End Sub
    '********************** Launch Angle Update ********************************
    Private Sub lLaunch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lLaunch.TextChanged
        ' The launch dial turns 3 degrees per degree of launch, so 12 degrees gives a rotation of
        ' 36. Zero or non-numeric text returns the dial to the rotation kept in its Tag.
        If Val(lLaunch.Text) > 0 Then
            RImage2.Rotation = CInt(Val(lLaunch.Text) * 3)
        Else
            RImage2.Rotation = CInt(Val(RImage2.Tag))
        End If
    End Sub
    '********************** lBack Spin Update ********************************
    Private Sub lBackSpin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lBackSpin.TextChanged
        If Val(lBackSpin.Text) > 0 Then
            ' The spin dial turns 14 degrees per 1000 rpm, offset so that 1000 rpm sits at 0. For
            ' example, 3000 rpm gives 42 - 14 = 28.
            RImage3.Rotation = CInt(Val(lBackSpin.Text) * 14 / 1000 - 14)
        Else
            RImage3.Rotation = CInt(Val(RImage3.Tag))
        End If
    End Sub


    Private Sub Player1_VideoTrackingSelectionChanged(ByVal SelStart As Long, ByVal SelEnd As Long) Handles Player1.VideoTrackingSelectionChanged
        Dim i As Long
        ' The track bar spans the selection, from its start, as the player's positions do. A
        ' selection that ends before it starts gives a range of its start alone.
        i = SelEnd - SelStart
        If i < 0 Then
            i = 0
        End If
        ' For example, a selection from 200 to 350 gives a range of 200 to 350 with the thumb at
        ' 200.
        trkPosition.SetRange(SelStart, SelStart + Int(i))
        trkPosition.Value = SelStart
    End Sub

    Private Sub trkPosition_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkPosition.Scroll
        ' Dragging the track bar moves the player, and the player's slider event moves the track
        ' bar back, so the two stay in step.
        Player1.SetVideoPlayPosition(trkPosition.Value)
    End Sub

    Private Sub Player1_VideoSliderPos(ByVal pos As Long) Handles Player1.VideoSliderPos
        trkPosition.Value = pos
    End Sub

    '******************** SWISH SM Start
    ' This sub moves items around when you hit the Navigate button
    Private Sub swishSM(ByVal CurrVisual As Integer)
        ' The rule for this one is: 
        '   datatab
        '   graphtab
        '   impacttab
        ' 
        ' You move forward and backwards thru the list. 
        '      data -> graph -> impact -> data

        If CurrVisual = 0 Then CurrVisual = 3
        ' Indexes wrap so that stepping back from 1 gives 3 and stepping forward from 3 gives 1;
        ' only 1 to 3 are ever stored.
        If CurrVisual = 4 Then CurrVisual = 1

        ' The index is stored before the views are switched so the next click steps from it.
        currVisualFitting = CurrVisual
        Select Case CurrVisual
            Case 1

                'grdAnal datatab
                profileFitting.Visible = False
                panImpactFitting.Visible = False
                grdAnal.Visible = True
                grdAnal.BringToFront()
                picLaunchLab.Visible = True
                picLaunchLab.BringToFront()
                picSpin.Visible = True
                picSpin.BringToFront()
                picProfile.Visible = False
                picClub.Visible = False
                picShot.Visible = True
                picShot.BringToFront()
                ' Each case shows one view and its tab picture and brings picNavSm to the front,
                ' so the navigate button stays clickable above the view.
                picNavSm.BringToFront()

            Case 2
                'graphtab
                panImpactFitting.Visible = False
                grdAnal.Visible = False
                picLaunchLab.Visible = False
                picSpin.Visible = False
                profileFitting.Visible = True
                grdAnal.SendToBack()
                picClub.Visible = False
                picShot.Visible = False
                picProfile.BringToFront()
                picProfile.Visible = True
                picNavSm.BringToFront()

            Case 3
                'impacttab
                grdAnal.Visible = False
                profileFitting.Visible = False
                grdAnal.SendToBack()
                picLaunchLab.Visible = False
                picSpin.Visible = False
                panImpactFitting.Visible = True
                picProfile.Visible = False
                picShot.Visible = False
                picClub.Visible = True
                picClub.BringToFront()
                picNavSm.BringToFront()
        End Select

    End Sub

    Private Sub picNavSm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNavSm.Click

        ' The Tag set in picNavSm_MouseMove decides the direction.
        If picNavSm.Tag = "Left" Then
            picNavSm.Image = imageNav.Images(1)
            swishSM(currVisualFitting - 1)
        Else
            picNavSm.Image = imageNav.Images(3)
            swishSM(currVisualFitting + 1)
        End If

    End Sub

    Private Sub picNavSm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picNavSm.MouseMove
        ' The pointer's half of the button picks both the highlighted image and the Tag that the
        ' next click reads.
        If e.X < picNavSm.Width / 2 Then
            picNavSm.Image = ImageNavSm.Images(2)
            picNavSm.Tag = "Left"
        Else
            picNavSm.Tag = "Right"
            picNavSm.Image = ImageNavSm.Images(4)
        End If
    End Sub

    Private Sub picNavSm_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picNavSm.MouseLeave
        ' Leaving the button restores the neutral image; the Tag keeps its last value.
        picNavSm.Image = ImageNavSm.Images(0)
    End Sub
    '*********************** SWISH SM End

    '************************************ show Help Start
    Private Sub ShowHelp()
        ' Only the language "Japanese" opens the Japanese guide; every other language opens the
        ' English one.
        If CurrLanguage = "Japanese" Then
            ' Dir returns an empty string for a missing file, so a zero length means the guide is
            ' absent and a message is shown.
            If Len(Dir(Application.StartupPath & "\VectorPro User Guide - Japanese.pdf")) Then
                Help.ShowHelp(Me, Application.StartupPath & "\VectorPro User Guide - Japanese.pdf")
            Else
                MsgBox("Help File Missing.")
            End If
        Else

            If Len(Dir(Application.StartupPath & "\VectorPro User Guide - English.pdf")) Then
                Help.ShowHelp(Me, Application.StartupPath & "\VectorPro User Guide - English.pdf")
            Else
                MsgBox("Help File Missing.")
            End If
        End If
    End Sub
    '***************************************************** help end


    '*************************************** About Start
    Private Sub showAbout()
        Dim f As New frmHelpAbout
        ' The about box is modal and is passed the firmware version from vd.
        f.SetRef(Me, vd.FirmWareVersion)
        f.ShowDialog(Me)
    End Sub
    '*************************************** About End


    '********************* Ball Speed Switch Start
    Private Sub lBallSpeed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lBallSpeed.TextChanged
        ' The speed dial turns 39 degrees per 50 units of speed, so 150 gives 117, and the dial
        ' also shows the speed as text; non-numeric text returns it to the rotation in its Tag.
        If IsNumeric(lBallSpeed.Text) Then
            RImage1.Rotation = Val(lBallSpeed.Text) * 39 / 50
            RImage1.Text = lBallSpeed.Text
        Else
            RImage1.Rotation = CInt(RImage1.Tag)
        End If
    End Sub
    '******************************** Ball Speed Switch End


    Friend Function Convert(ByVal dVal As Double, ByVal type As UnitType, Optional ByVal ReverseToFeet As Boolean = False) As Double
        'Returns value in feet
        If ReverseToFeet = False Then
            ' With ReverseToFeet False, a value in feet or feet per second is turned into the
            ' display unit. For example, 146.67 fps becomes about 100 MPH, and 30 feet becomes 10
            ' yards.
            If type = UnitType.Distance Then
                ' A unit name not matched here leaves the function without a Return, so it gives
                ' 0.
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
                        Return dVal * 3600 / 5280
                    Case "FPS"
                        Return dVal
                    Case "KPH"
                        Return dVal * 1.09728
                    Case "MPS"
                        Return dVal * 0.3048
                End Select
            End If
        Else
            ' With ReverseToFeet True, the display unit is turned back into feet or feet per
            ' second. For example, 100 MPH becomes 100 * 5280 / 3600 = 146.67 fps, and 10 meters
            ' becomes about 32.81 feet.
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
                        Return dVal * 5280 / 3600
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

    Private Sub OnThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
    End Sub
    Private Sub litem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles litem.Resize
        ' Keeps the item box 10 pixels right of its label whenever the label's size changes.
        txtItem.Left = litem.Left + litem.Width + 10
    End Sub

    Private Sub butScr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butScr.Click
        'Change the backgound of the practice screen
        With Me
            ' The timer is stopped while the screen changes and is enabled again once the button
            ' text is updated.
            TimerScr.Enabled = False


            ' The button text holds the current screen number; "OFF" reads as 0, so the next click
            ' starts at screen 1.
            Dim ndx As Integer = CInt(Val(butScr.Text))
            ' Below the screen count, the next screen is chosen and shown on the button. At the
            ' count, the practice form is closed and the button reads "OFF". For example, with 3
            ' screens, "3" becomes "OFF" and "OFF" becomes "1".
            If ndx < cp.SceenCount Then
                ' A practice form is created on first use so it can be closed and given its screen
                ' number.
                If IsNothing(f) Then
                    f = New frmPractice
                End If
                f.Close()
                f.CurrentScr = ndx + 1

                butScr.Text = ndx + 1
                TimerScr.Enabled = True
            Else
                f.Close()
                butScr.Text = "OFF"
                TimerScr.Enabled = True

            End If


        End With
    End Sub

    Private Sub butImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butImage.Click
        ' Sets the backgound image of the practice screens
        Dim filePath As String = ""
        If OpenDiag.ShowDialog() = Windows.Forms.DialogResult.OK Then
            filePath = OpenDiag.FileName
            ' The chosen image becomes the base path, is loaded into slot 1 and is saved in the
            ' INI file so later runs keep it.
            cp.PraticeImagePathFileNameBase = filePath
            cp.LoadPracticeImage(filePath, 1)
            INI.WriteINIKeyValue(VectorProINI, "PracticeBackground", "Image", filePath)
            ' If the practice form is showing, its own copy also takes the image, into slot 2.
            If Not IsNothing(f) AndAlso f.Visible = True Then
                f.cp.PraticeImagePathFileNameBase = filePath
                f.cp.LoadPracticeImage(filePath, 2)
            End If

        Else
            ' Cancelling the dialog changes nothing.
            Exit Sub    'cancel or failed
        End If

    End Sub

End Class
