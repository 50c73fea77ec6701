' Keeps the shot list and its displays in step. AddRow writes one shot's measurements into
' grdShot, rebuilds the per-group average and standard-deviation subtotal rows, and feeds one
' row's values to the text boxes and DoAnalysis. CalcAvg averages the sShotData array into its
' slot 0 for the average labels. DeleteLastShot removes one shot from the database, the grid, the
' disk and the array, then re-runs the subtotals, CalcAvg and NavigateShots. The gauge and text
' routines turn side angle and side spin into needle rotations and Slice, Hook, Pull, Push or
' Center labels, and the copy routines place captured video and processed bitmaps under
' StudentPath. sShotData keeps slot 0 for the average and slots 1 to CurrentShortNbr for shots, so
' the array and that count must change together.
Imports System.Data.OleDb
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.WinForms
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.ComponentModel
Imports System.Windows
Imports System.Media

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With UpdateFlag set, AddRow overwrites an existing row and keeps its Item and Shot cells.
    ''' Otherwise it appends a row and numbers it. Subtotals and the text boxes are refreshed only
    ''' when loadingDataFlag is False, so while loading, rows are added without rebuilding
    ''' subtotals.
    ''' </summary>
    Public Sub AddRow(Item As String, ShotNbr As Integer, ShotScore As Double, BallSpeed As Double, _
        LaunchAngle As Double, TotalSpin As Integer, BackSpin As Integer, SideSpin As Integer, _
        SideAngle As Double, ClubSpeed As Double, Carry As Double, Offline As Double, _
        flightTime As Double, DR As Double, MaxHeight As String, datetime As String, _
        AngleOfAttack As Double, FaceAngle As Double, ClubPath As Double, _
        TotalOffLine As Double, Roll As Double, Descending_Angle As Double, _
        Optional UpdateFlag As Boolean = False, Optional GroupScore As Double = 0)
        ' Any SetData, GetData or conversion that fails below is skipped silently, and the next
        ' statement runs.
        On Error Resume Next

        Dim r As Integer                             'Row number
        Dim ROW_NBR As Integer
        Dim S As Integer                             'Column number
        Dim I As Integer
        Dim Data As Double

        With grdShot
            If UpdateFlag Then
                ' RowSel 0 means no data row is selected, so the last row is updated and ROW_NBR
                ' stays 0.
                If .RowSel = 0 Then
                    r = .Rows.Count - 1
                Else
                    'Update the currently selected row, skipping row 1
                    ROW_NBR = .RowSel
                    If ROW_NBR = 1 Then
                        ROW_NBR = 2
                    End If
                    r = ROW_NBR
                End If
            Else
                'If New shot
                .Rows.Count += 1
                'Add new row
                r = .Rows.Count - 1
            End If

            'Number the shots per item
            If Not UpdateFlag Then
                ' A shot continues the numbering of the row above only when that row has the same
                ' Item0. For example, if the previous row is Driver shot 3, Item Driver gives shot
                ' 4, while Item 7 Iron starts again at 1.
                If Item <> .GetData(r - 1, "Item0") Then
                    ShotNbr = 1
                Else
                    ShotNbr = .GetData(r - 1, "Shot") + 1
                End If
            End If

            'Add the text to the first column
            If Not UpdateFlag Then
                .SetData(r, "Item0", Item)
                .SetData(r, "Item", Item)
                .SetData(r, "Shot", ShotNbr)
            End If
            ' Plot is reset to "None" for both new and updated rows.
            .SetData(r, "Plot", "None")
            .SetData(r, "ShotScore", ShotScore)
            .SetData(r, "BallSpeed", BallSpeed)
            .SetData(r, "LaunchAngle", LaunchAngle)
            .SetData(r, "TotalSpin", TotalSpin)
            .SetData(r, "BackSpin", BackSpin)
            .SetData(r, "SideSpin", SideSpin)
            .SetData(r, "SideAngle", SideAngle)
            .SetData(r, "ClubSpeed", ClubSpeed)
            .SetData(r, "Carry", Carry)
            .SetData(r, "Offline", Offline)
            .SetData(r, "FlightTime", flightTime)
            .SetData(r, "Total", DR)
            .SetData(r, "Roll", Roll)
            .SetData(r, "DescendingAngle", Descending_Angle)
            .SetData(r, "GroupScore", GroupScore)
            .SetData(r, "MaxHeight", MaxHeight)
            .SetData(r, "When", datetime)
            .SetData(r, "AngleOfAttack", AngleOfAttack)
            .SetData(r, "FaceAngle", FaceAngle)
            .SetData(r, "ClubPath", ClubPath)
            ' CarryStd and OffLineStd hold copies of Carry and Offline, so the same values can
            ' receive a standard-deviation subtotal in a column of their own.
            .SetData(r, "CarryStd", Carry)
            .SetData(r, "OffLineStd", Offline)
            .SetData(r, "TotalOffline", TotalOffLine)


            If Not loadingDataFlag Then
                ' Clearing first stops repeated calls from stacking more subtotal rows each time.
                .Subtotal(AggregateEnum.Clear)

                'Add average subtotals
                For S = 4 To 18
                    ' Each of columns 4 to 18 gets an average subtotal at level 0, with groups
                    ' formed on column 1.
                    .Subtotal(AggregateEnum.Average, 0, 1, 1, S, "{0}")
                Next

                ' The standard deviations are taken over the copy columns, so they don't displace
                ' any subtotal computed on Carry and Offline themselves.
                .Subtotal(AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
                .Subtotal(AggregateEnum.Std, 0, 1, 1, .Cols("OffLineStd").Index, "{0}")


                ' This loop reuses r, because VB names are case-insensitive. Subtotal rows are
                ' recognised by an empty Shot (Val gives 0) together with a positive ShotScore.
                ' Their Carry and OffLine cells become "average (std)", so 152.35 and 4.21 become
                ' "152.4 (4.2)".
                For R = 1 To .Rows.Count - 1
                    If Val(.GetData(R, "Shot")) = 0 And Val(.GetData(R, "ShotScore")) > 0 Then
                        .SetData(R, "Carry", Format(.GetData(R, "Carry"), "0.0") & " (" & Format(.GetData(R, "CarryStd"), "0.0") & ")")
                        .SetData(R, "OffLine", Format(.GetData(R, "OffLine"), "0.0") & " (" & Format(.GetData(R, "OffLineStd"), "0.0") & ")")
                    End If
                Next

                ' ROW_NBR is non-zero only when a selected row was updated. In that case that row
                ' drives the text boxes and DoAnalysis; otherwise row 1 does.
                If ROW_NBR > 0 Then
                    txtBallSpeed.Text = Format(.GetData(ROW_NBR, "BallSpeed"), "0.0")
                    txtLaunch.Text = .GetData(ROW_NBR, "LaunchAngle")
                    txtBackSpin.Text = .GetData(ROW_NBR, "BackSpin")
                    txtSideSpin.Text = .GetData(ROW_NBR, "SideSpin")
                    txtSideAngle.Text = .GetData(ROW_NBR, "SideAngle")
                    ' Ball speed passes through Convert with True before DoAnalysis, and the
                    ' distance argument is the Total column.
                    DoAnalysis(Convert(.GetData(ROW_NBR, "BallSpeed"), UnitType.Speed, True), .GetData(ROW_NBR, "LaunchAngle"), .GetData(ROW_NBR, "BackSpin"), .GetData(ROW_NBR, "SideSpin"), .GetData(ROW_NBR, "SideAngle"), .GetData(ROW_NBR, "Total"), Val(.GetData(ROW_NBR, "Offline")))
                Else
                    txtBallSpeed.Text = Format(.GetData(1, "BallSpeed"), "0.0")
                    txtLaunch.Text = .GetData(1, "LaunchAngle")
                    txtBackSpin.Text = .GetData(1, "BackSpin")
                    txtSideSpin.Text = .GetData(1, "SideSpin")
                    txtSideAngle.Text = .GetData(1, "SideAngle")
                    ' Here every numeric cell goes through Val, so an empty or text cell yields 0
                    ' instead of a conversion error.
                    DoAnalysis(Convert(.GetData(1, "BallSpeed"), UnitType.Speed, True), Val(.GetData(1, "LaunchAngle")), Val(.GetData(1, "BackSpin")), Val(.GetData(1, "SideSpin")), Val(.GetData(1, "SideAngle")), Val(.GetData(1, "Total")), Val(.GetData(1, "Offline")))
                End If
            End If
        End With

        If Not UpdateFlag Then
            If ROW_NBR > 0 Then
                If ShotNbr = 1 Then
                    grdShot.Select(ROW_NBR + 1, 1)
                Else
                    grdShot.Select(ROW_NBR, 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The values of shots 1 to CurrentShortNbr are summed and divided by the count, and each
    ''' result is stored in slot 0 as a "#.0" string. For example, launch angles 10, 12 and 14 sum
    ''' to 36 and give "12.0", while a mean of 0.4 gives ".4". Speeds and distances go through
    ''' Convert with False on the sum, before the division.
    ''' </summary>
    Friend Sub CalcAvg()
        Try

            Dim ballspeedAvg As Double
            Dim ballspeedCnt As Double

            Dim clubspeedAvg As Double
            Dim clubspeedCnt As Double

            Dim launchAngleAvg As Double
            Dim launchAngleCnt As Double

            Dim backspinAvg As Double
            Dim backSpinCnt As Double

            Dim sideSpinAvg As Double
            Dim sideSpinCnt As Double

            Dim sideAngleAvg As Double
            Dim sideAngleCnt As Double

            Dim TotalDistAvg As Double
            Dim TotalDistCnt As Double

            Dim carryDistAvg As Double
            Dim carryDistCnt As Double

            Dim carryOfflineAvg As Double
            Dim carryOfflineCnt As Double

            Dim scoreAvg As Double
            Dim scoreCnt As Double


            Dim I As Integer
            ballspeedAvg = 0
            clubspeedAvg = 0
            launchAngleAvg = 0
            backspinAvg = 0
            sideSpinAvg = 0
            sideAngleAvg = 0
            TotalDistAvg = 0
            carryDistAvg = 0
            carryOfflineAvg = 0
            scoreAvg = 0

            ' Val turns an empty or non-numeric field into 0, and that shot still counts in the
            ' divisor.
            For I = 1 To CurrentShortNbr
                ballspeedAvg += Val(sShotData(I).ballspeed)
                clubspeedAvg += Val(sShotData(I).clubspeed)
                launchAngleAvg += Val(sShotData(I).launchAngle)
                backspinAvg += Val(sShotData(I).backSpin)
                sideSpinAvg += Val(sShotData(I).sideSpin)
                sideAngleAvg += Val(sShotData(I).sideAngle)
                TotalDistAvg += Val(sShotData(I).TotalDist)
                ' carryDist uses CDbl, so a non-numeric carry throws and lands in the Catch
                ' instead of counting as 0.
                carryDistAvg += CDbl(sShotData(I).carryDist)
                carryOfflineAvg += Val(sShotData(I).carryOffline)
                scoreAvg += Val(sShotData(I).score)
            Next
            sShotData(0).ballspeed = Format(Convert(ballspeedAvg, UnitType.Speed, False) / CurrentShortNbr, "#.0")
            sShotData(0).clubspeed = Format(Convert(clubspeedAvg, UnitType.Speed, False) / CurrentShortNbr, "#.0")
            sShotData(0).launchAngle = Format(launchAngleAvg / CurrentShortNbr, "#.0")
            sShotData(0).backSpin = Format(backspinAvg / CurrentShortNbr, "#.0")
            sShotData(0).sideSpin = Format(sideSpinAvg / CurrentShortNbr, "#.0")
            sShotData(0).sideAngle = Format(sideAngleAvg / CurrentShortNbr, "#.0")
            sShotData(0).TotalDist = Format(Convert(TotalDistAvg, UnitType.Distance, False) / CurrentShortNbr, "#.0")
            sShotData(0).carryDist = Format(Convert(carryDistAvg, UnitType.Distance, False) / CurrentShortNbr, "#.0")
            sShotData(0).carryOffline = Format(Convert(carryOfflineAvg, UnitType.Distance, False) / CurrentShortNbr, "#.0")
            sShotData(0).score = Format(scoreAvg / CurrentShortNbr, "#.0")

            lCarryDistanceAvg.Text = sShotData(0).carryDist
            ' The offline label shows only the magnitude; the sign reaches only DisplayArrowAvg.
            lCarryOfflineAvg.Text = Math.Abs(Val(sShotData(0).carryOffline))
            DisplayArrowAvg(CStr(Val(sShotData(0).carryOffline)))

            lTotalDistanceAvg.Text = sShotData(0).TotalDist

        Catch ex As Exception
            MsgBox("Error: CalcAvg: " & Err.Description)

        End Try

    End Sub

    ''' <summary>
    ''' Converts side angle to a needle rotation of 137 minus 3 degrees per degree of angle, clamped
    ''' at ±30. So 10 gives 107, -10 gives 167, 30 or more gives 47, and -30 or less gives 227.
    ''' </summary>
    Private Sub SetSideAngleGauge(saNbr As Double)
        Dim degreesToRotate As Integer

        Select Case saNbr
            ' Side angle is clamped at 30 degrees either way, which stops the gauge at 227 or 47.
            Case Is <= -30
                degreesToRotate = 227
            Case Is >= 30
                degreesToRotate = 47
            Case 0 To 30
                degreesToRotate = 137 - saNbr * 15 / 5
            Case -30 To 0
                degreesToRotate = Math.Abs(saNbr * 15 / 5) + 137
            ' Only a value that no range matches, such as NaN, reaches this case. The rotation
            ' then stays 0, and that 0 is also written to Tag.
            Case Else
                RImage5.Tag = degreesToRotate
        End Select

        RImage5.Rotation = degreesToRotate
    End Sub
    ''' <summary>
    ''' Side spin is centred at 106, with Int(spin × 59 / 500) added between the clamps. So 500
    ''' gives 165, -500 gives 47, and 1000 or more gives 225.
    ''' </summary>
    Private Sub SetSideSpinGauge(ssNbr As Double)
        Dim degreesToRotate As Integer = 106

        Select Case ssNbr
            Case Is >= 1000
                degreesToRotate = 225
            Case Is <= -1000
                degreesToRotate = 345
            Case 0 To 999.9
                degreesToRotate = Int(ssNbr * 59 / 500) + 106
            Case -999.9 To 0
                degreesToRotate = Int(ssNbr * 59 / 500) + 106
                ' A negative result wraps into 0–359. For example, -999 gives Int(-117.88) = -118,
                ' so -12, which is stored as 348.
                If degreesToRotate < 0 Then degreesToRotate = 360 + degreesToRotate
            Case Else
                ' Values in the gaps between the ranges, such as 999.95, and NaN reuse the number
                ' held in RImage4.Tag.
                degreesToRotate = CInt(RImage4.Tag)
        End Select

        RImage4.Rotation = degreesToRotate
    End Sub
    ''' <summary>
    ''' Returns "" while lSideSpin shows "---". Below -250 gives Slice and above 250 gives Hook.
    ''' Exactly ±250 and anything between gives Center and also clears lSideSpin. Japanese resource
    ''' text is used when CurrLanguage is "Japanese".
    ''' </summary>
    Private Function SideSpinTxt(SideSpinNbr As Double) As String
        Dim Data As String

        If lSideSpin.Text = "---" Then Return ""

        Select Case SideSpinNbr
            Case Is < -250
                Data = IIf(CurrLanguage <> "Japanese", "Slice", My.Resources.JapaneseRes.Slice)
            Case Is > 250
                Data = IIf(CurrLanguage <> "Japanese", "Hook", My.Resources.JapaneseRes.Hook)
            Case Else
                Data = IIf(CurrLanguage <> "Japanese", "Center", My.Resources.JapaneseRes.Center)
                lSideSpin.Text = ""
        End Select
        Return Data
    End Function

    ''' <summary>
    ''' Follows the same pattern with ±0.5 thresholds: -0.6 gives Pull, while 0.5 gives Center and
    ''' clears lsideAngle.
    ''' </summary>
    Private Function SideAngletxt(SideAngleNbr As Double) As String
        Dim Data As String
        Select Case Val(SideAngleNbr)
            Case Is < -0.5
                Data = IIf(CurrLanguage <> "Japanese", "Pull", My.Resources.JapaneseRes.Pull)
            Case Is > 0.5
                Data = IIf(CurrLanguage <> "Japanese", "Push", My.Resources.JapaneseRes.Push)
            Case Else
                Data = IIf(CurrLanguage <> "Japanese", "Center", My.Resources.JapaneseRes.Center)
                lsideAngle.Text = ""
        End Select
        Return Data
    End Function

    ''' <summary>
    ''' After a one-second wait, each bitmap that exists is copied into StudentPath under a name
    ''' taken from studentFileName. For "shot7.avi", the overlay becomes "shot7.bmp" (the text
    ''' through the dot plus "bmp") and the process image becomes "shot7pv.bmp". The second name can
    ''' only be built when the file name contains a dot.
    ''' </summary>
    Private Sub CopyVpProcessFiles(studentFileName As String)
        If Len(Me.StudentPath) > 0 Then
            Thread.Sleep(1000)
            If Len(Dir(vpProcessPath & "\vpCompOverlay.bmp")) > 0 Then FileCopy(vpProcessPath & "\vpCompOverlay.bmp", Me.StudentPath & "\" & Mid(studentFileName, 1, InStr(studentFileName, ".")) & "bmp")
            If Len(Dir(vpProcessPath & "\vpProcess.bmp")) > 0 Then FileCopy(vpProcessPath & "\vpProcess.bmp", Me.StudentPath & "\" & Mid(studentFileName, 1, InStr(studentFileName, ".") - 1) & "pv.bmp")
        End If
    End Sub
    ''' <summary>
    ''' Records studentFileName in currentStudentFileName and creates StudentPath if it is missing.
    ''' For a new shot with live video running, it copies capture2.avi to studentFileName, which
    ''' serves here as the full destination path.
    ''' </summary>
    Private Sub CopyStudentFiles(studentFileName As String, Optional UpdateFlag As Boolean = False)

        Try
            Dim I As Integer
            currentStudentFileName = studentFileName

            'Create Student directory is needed-------------------
            If Len(Dir(StudentPath, vbDirectory)) = 0 Then MkDir(StudentPath)

            'Copy temp video file to Student directory------------------
            With CVideo
                If Len(StudentPath) > 0 And UpdateFlag = False Then

                    If .LiveVideoRunning Then
                        ' Polls up to five times, 500 ms apart (about 2.5 s in all), for
                        ' capture2.avi. If the file is still absent, nothing is copied.
                        For I = 1 To 5
                            If Len(Dir(.VideoPath & "\capture2.avi")) <> 0 Then Exit For
                            Thread.Sleep(500)
                        Next
                        If Len(Dir(.VideoPath & "\capture2.avi")) > 0 Then
                            FileCopy(.VideoPath & "\capture2.avi", studentFileName)
                        End If
                    End If

                End If
            End With

        Catch ex As Exception
            MsgBox("Error CopyStudentFiles: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' shot is a 1-based index into sShotData, and values below 1 return at once. The grid row
    ''' removed is grdShot.RowSel, so that row must be the one belonging to this shot.
    ''' </summary>
    Friend Sub DeleteLastShot(shot As Integer)
        If shot < 1 Then Exit Sub
        Dim Command As OleDb.OleDbCommand
        Dim SQL As String
        Dim RowsAffected As Integer
        Dim X As Integer
        Dim cnn4 As OleDb.OleDbConnection   'Connection to V database

        cnn4 = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=DB_PASSWORD;User ID=Admin; Jet OLEDB:System Database=" & Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=DB_PASSWORD")
        Dim picToDelete As String

        If shot = 0 Then Exit Sub
        'Delete shot record from tShotData
        SQL = "Delete ID from tShotData where id = ?"
        Command = New OleDb.OleDbCommand(SQL, cnn4)
        Command.Parameters.AddWithValue("@id", sShotData(shot).recID)
        ' Finally closes the connection even when ExecuteNonQuery throws. The exception still
        ' propagates, so the grid, file and array steps below don't run.
        Try
            Command.Connection.Open()
            RowsAffected = Command.ExecuteNonQuery
        Finally
            cnn4.Close()
        End Try


        'Delete the row from the flexgrid
        grdShot.RemoveItem(grdShot.RowSel)

        'Delete shot files from disk
        picToDelete = Mid(sShotData(shot).videoFile, 1, InStr(sShotData(shot).videoFile, ".avi") - 1) & "pv.bmp"
        ' The processed bitmap is videoFile up to ".avi" plus "pv.bmp", so "shot7.avi" maps to
        ' "shot7pv.bmp". Each file is deleted only if Dir finds it.
        If Len(Dir(sShotData(shot).BallFile)) > 0 Then Kill(sShotData(shot).BallFile)
        If Len(Dir(sShotData(shot).videoFile)) > 0 Then Kill(sShotData(shot).videoFile)
        If Len(Dir(picToDelete)) > 0 Then Kill(picToDelete)


        ' Shifting later entries down one keeps slots 1 to count filled. For example, deleting 2
        ' of 4 moves 3 to 2 and 4 to 3, and the ReDim below then drops the old last slot.
        If shot <> CurrentShortNbr Then
            For X = shot To CurrentShortNbr - 1
                sShotData(X) = sShotData(X + 1)
            Next X
        End If

        'Decrement number of shots
        CurrentShortNbr -= 1
        ' When no shots remain, the display is reset and nothing else runs. Otherwise ReDim
        ' Preserve keeps slot 0 plus the remaining shots.
        If CurrentShortNbr = 0 Then
            resetDisplay(True, False)
            Exit Sub
        Else
            'Resize shot array---------------------------------------
            ReDim Preserve sShotData(CurrentShortNbr)
        End If

        'Adjust current/max number of shots
        If CurrentShortNbr > 0 Then
            ' The shot shown becomes the one before the deleted one, or the new last shot when
            ' shot 1 was deleted. Out of five shots, deleting 3 shows 2 of 4, and deleting 1 shows
            ' 4 of 4.
            If shot - 1 > 0 Then
                lShotCnt.Text = shot - 1
            Else
                lShotCnt.Text = CurrentShortNbr
            End If
            lShotMaxCnt.Text = CurrentShortNbr
        Else
            lShotCnt.Text = CurrentShortNbr
            lShotMaxCnt.Text = CurrentShortNbr
        End If

        ' The subtotals are rebuilt with the same layout as in AddRow, so the group averages
        ' reflect the removed row.
        grdShot.Subtotal(AggregateEnum.Clear)

        'Add average subtotals
        With grdShot
            For X = 4 To 18
                .Subtotal(AggregateEnum.Average, 0, 1, 1, X, "{0}")
            Next

            .Subtotal(AggregateEnum.Std, 0, 1, 1, .Cols("CarryStd").Index, "{0}")
            .Subtotal(AggregateEnum.Std, 0, 1, 1, .Cols("OffLineStd").Index, "{0}")

        End With

        ' CalcAvg recomputes slot 0 from the remaining shots before NavigateShots shows the shot
        ' now held in lShotCnt.
        CalcAvg()
        'Redisplay last shot
        NavigateShots(CInt(Val(lShotCnt.Text)))
    End Sub


End Class
