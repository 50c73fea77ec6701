' Options dialog that loads display, handedness, weather and language settings from two ini files,
' shows them, and writes them back. SetRef must hand it the main form before it is shown, because
' loading reads and changes fields on that form. Load fills the controls while fLoading is True,
' so the change handlers that write or convert values stay quiet until loading ends. The intro,
' wizard-message and target boxes write their keys as soon as they are toggled. All other settings
' are kept in control Tags and text boxes and are only saved to the ini and the main form when OK
' is clicked.
Imports VectorData.vData

Public Class frmOption

    ''' <summary>
    ''' Main form set by SetRef; nearly every method reads or changes its state, so it must be set
    ''' before Load runs.
    ''' </summary>
    Dim fMain As Form1
    Dim INI As New cFileIni
    ''' <summary>
    ''' Process ini under the Program Files folder; holds the Language and StaticCalibrationBotImage
    ''' keys.
    ''' </summary>
    Dim vectorINI As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Bratetec\vpProcess\vpProcess.ini"
    ''' <summary>
    ''' Application ini next to the executable; holds the StartUp, Setup display and Weather keys.
    ''' </summary>
    Dim vectorProINI As String = Application.StartupPath & "\VectorPro.ini"
    ''' <summary>
    ''' Stays True until Load finishes, so CheckedChanged events raised by filling the controls
    ''' neither write ini keys nor convert weather values.
    ''' </summary>
    Dim fLoading As Boolean = True


    ''' <summary>
    ''' Language in use when the dialog opened; butOk_Click compares it with the final choice to
    ''' decide whether to show the restart message.
    ''' </summary>
    Dim tmpLanguage As String = ""
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captured before GetIniInfo, which may force the main form's language to English.
        tmpLanguage = fMain.CurrLanguage
        GetIniInfo()
        ' Only the exact text "False" clears the box; a missing key or any other value leaves it
        ' checked.
        Dim tmp As String = INI.GetIniKeyValue(vectorProINI, "StartUp", "Intro", "")
        Select Case tmp
            Case "True"
                chkIntro.Checked = True
            Case "False"
                chkIntro.Checked = False
            Case Else
                chkIntro.Checked = True
        End Select

        tmp = INI.GetIniKeyValue(vectorProINI, "StartUp", "ShowWizardMsg", "")
        Select Case tmp
            Case "True"
                chkShowWizardMsg.Checked = True
            Case "False"
                chkShowWizardMsg.Checked = False
            Case Else
                chkShowWizardMsg.Checked = True
        End Select

        ' The stored value is the inverse of the box: "1" leaves the target enabled (box clear)
        ' and "0" disables it (box checked).
        tmp = INI.GetIniKeyValue(vectorINI, "Setup", "StaticCalibrationBotImage", "")
        Select Case tmp
            Case "1"
                chkDisableTarget.Checked = False
            Case "0"
                chkDisableTarget.Checked = True
            Case Else
                chkDisableTarget.Checked = False
                ' A missing or unknown value is repaired by writing "1", and the engine is asked
                ' to reread its ini so it sees the same value.
                INI.WriteIniKeyValue(vectorINI, "Setup", "StaticCalibrationBotImage", "1")
                fMain.vd.Engine_ReadInI()
        End Select


        fLoading = False
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, since the Load handler dereferences fMain.
    ''' </summary>
    Sub SetRef(ByRef fm As Form1)
        fMain = fm
        Me.Focus()
    End Sub
    Private Sub GetIniInfo()

        ' Any hand value other than exactly "Left-handed" selects right-handed.
        If fMain.Default_Hand = "Left-handed" Then radLeft.Checked = True Else radRight.Checked = True
        ' Each group's Tag holds the raw ini token, such as "LE", "Yards" or "MPH". The radio
        ' handlers keep it in step, and butOk_Click writes it back unchanged.
        grpScore.Tag = INI.GetIniKeyValue(vectorProINI, "Setup", "PerformanceIndex", "")

        Select Case grpScore.Tag
            Case "None"
                radNone.Checked = True
            Case "PTI"
                radPTI.Checked = True
            Case "LE"
                radVector.Checked = True
            ' An empty or unknown index falls back to "LE", and the Tag is reset so that OK saves
            ' a valid token.
            Case Else
                radVector.Checked = True
                grpScore.Tag = "LE"
        End Select

        grpUnits.Tag = INI.GetIniKeyValue(vectorProINI, "Setup", "DistanceDisplay", "")

        Select Case grpUnits.Tag
            Case "Yards"
                radYards.Checked = True
            Case "Feet"
                radFeet.Checked = True
            Case "Meters"
                radMeters.Checked = True
            Case Else
                radYards.Checked = True
                grpUnits.Tag = "Yards"
        End Select

        panSpeed.Tag = INI.GetIniKeyValue(vectorProINI, "Setup", "SpeedDisplay", "")


        Select Case panSpeed.Tag
            Case "MPH"
                radMPH.Checked = True
            Case "FPS"
                radFPS.Checked = True
            Case "KPH"
                radKMH.Checked = True
            Case "MPS"
                radMS.Checked = True
            Case Else
                radMPH.Checked = True
                panSpeed.Tag = "MPH"
        End Select

        ' Only "English" selects English units; empty or any other value selects metric. The
        ' weather boxes are filled as stored, with no conversion, because fLoading is still True.
        Dim tmpUnits As String = INI.GetIniKeyValue(vectorProINI, "Weather", "Units", "")
        If tmpUnits = "English" Then radEnglish.Checked = True Else radMetric.Checked = True
        txtAlt.Text = INI.GetIniKeyValue(vectorProINI, "Weather", "Altitude", "")
        txtTemp.Text = INI.GetIniKeyValue(vectorProINI, "Weather", "Temperature", "")
        txtBar.Text = INI.GetIniKeyValue(vectorProINI, "Weather", "Barometer", "")
        txtHum.Text = INI.GetIniKeyValue(vectorProINI, "Weather", "Humidity", "")
        txtWind.Text = INI.GetIniKeyValue(vectorProINI, "Weather", "WindSpeed", "")
        txtWindir.Text = INI.GetIniKeyValue(vectorProINI, "Weather", "WindDir", "")

        ' If the process ini does not exist, the language setup is skipped and the combo box is
        ' left as designed.
        If Len(Dir(vectorINI, FileAttribute.Normal)) = 0 Then
            Exit Sub
        End If

        Dim tmpLang As String = INI.GetIniKeyValue(vectorINI, "Setup", "Language", "")

        Dim sti As String = ""
        ' Whether or not the stored language is Japanese, Japanese is added to the list only when
        ' certificates.ini exists and its Languages/Japanese key reads "enabled" in any letter
        ' case. Otherwise the main form's language is forced to English.
        If Len(tmpLang) > 0 Then
            If LCase(tmpLang) = "japanese" Then
                If Len(Dir(fMain.vpProcessPath + "\certificates.ini", FileAttribute.Normal)) <> 0 Then
                    sti = INI.GetIniKeyValue(fMain.vpProcessPath + "\certificates.ini", "Languages", "Japanese", "")
                    If LCase(sti) = "enabled" Then
                        cmbLang.Items.Add("Japanese")
                    Else
                        fMain.CurrLanguage = "English"
                    End If
                Else
                    fMain.CurrLanguage = "English"
                End If
            Else
                If Len(Dir(fMain.vpProcessPath + "\certificates.ini", FileAttribute.Normal)) <> 0 Then
                    sti = INI.GetIniKeyValue(fMain.vpProcessPath + "\certificates.ini", "Languages", "Japanese", "")
                    If LCase(sti) = "enabled" Then
                        cmbLang.Items.Add("Japanese")
                    Else
                        fMain.CurrLanguage = "English"
                    End If
                Else
                    fMain.CurrLanguage = "English"
                End If
            End If
        Else
            fMain.CurrLanguage = "English"
        End If
        Select Case fMain.CurrLanguage
            Case "English"
                cmbLang.SelectedItem = 0
            Case "Japanese"
                cmbLang.SelectedItem = 1

        End Select
        ' Showing the language by name puts the combo on the matching entry, even when it was not
        ' chosen by index.
        cmbLang.Text = fMain.CurrLanguage


    End Sub
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the dialog's choices to the main form and the application ini, then closes. Cancel
    ''' skips all of this, but the immediate-write checkboxes and the language combo have already
    ''' taken effect.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Dim bReset As Boolean = False
        If radRight.Checked = True Then
            fMain.Default_Hand = "Right-handed"
            ' The hand is pushed into the live data and profile objects only when the customer
            ' label contains "Select". Otherwise only the default hand changes.
            If InStr(fMain.lCustName.Text, "Select") > 0 Then
                fMain.vd.Set_Hand(VectorData.vData.Hand.Right_Hand)
                fMain.profileFitting.Right_Hand = True
                fMain.ProfileInstruction.Right_Hand = True
                fMain.Hand = fMain.Default_Hand
            End If
        Else
            fMain.Default_Hand = "Left-handed"
            If InStr(fMain.lCustName.Text, "Select") > 0 Then
                fMain.vd.Set_Hand(VectorData.vData.Hand.Left_Hand)
                fMain.profileFitting.Right_Hand = False
                fMain.ProfileInstruction.Right_Hand = False
                fMain.Hand = fMain.Default_Hand
            End If
        End If
        If radEnglish.Checked = True Then
            INI.WriteIniKeyValue(vectorProINI, "Weather", "Units", "English")
        Else
            INI.WriteIniKeyValue(vectorProINI, "Weather", "Units", "Metric")
        End If

        INI.WriteIniKeyValue(vectorProINI, "Weather", "Altitude", Trim(txtAlt.Text))
        INI.WriteIniKeyValue(vectorProINI, "Weather", "Humidity", Trim(txtHum.Text))
        INI.WriteIniKeyValue(vectorProINI, "Weather", "Temperature", Trim(txtTemp.Text))
        INI.WriteIniKeyValue(vectorProINI, "Weather", "Barometer", Trim(txtBar.Text))
        INI.WriteIniKeyValue(vectorProINI, "Weather", "WindSpeed", Trim(txtWind.Text))
        INI.WriteIniKeyValue(vectorProINI, "Weather", "WindDir", Trim(txtWindir.Text))
        ' Called after the six weather keys are written, so the main form acts on the values just
        ' saved.
        fMain.SetWeatherMemory()
        INI.WriteIniKeyValue(vectorProINI, "Setup", "DistanceDisplay", CStr(grpUnits.Tag))
        INI.WriteIniKeyValue(vectorProINI, "Setup", "SpeedDisplay", CStr(panSpeed.Tag))
        INI.WriteIniKeyValue(vectorProINI, "Setup", "PerformanceIndex", CStr(grpScore.Tag))
        ' A change of distance or speed unit resets and reloads the main grid. bReset remembers
        ' this so the grid can be moved again once the measure type is refreshed.
        If (grpUnits.Tag <> fMain.distUnit) Or panSpeed.Tag <> fMain.speedUnit Then
            bReset = True
            fMain.distUnit = CStr(grpUnits.Tag)
            fMain.speedUnit = CStr(panSpeed.Tag)
            fMain.resetGrid()
            fMain.reloadGrid()
        End If
        ' Assigned again outside the branch so the main form holds the chosen units whether or not
        ' they changed.
        fMain.distUnit = CStr(grpUnits.Tag)
        fMain.speedUnit = CStr(panSpeed.Tag)
        fMain.lSpeed.Text = CStr(panSpeed.Tag)

        ' The language is written from the combo text as is, including when it is empty.
        INI.WriteIniKeyValue(fMain.vpProcessPath + "\vpProcess.ini", "Setup", "Language", cmbLang.Text)

        ' The main form's language is changed live by cmbLang_SelectedIndexChanged or by
        ' GetIniInfo. The restart message appears only when it differs from the value captured at
        ' Load, and the text is in English when switching to Japanese and comes from the Japanese
        ' resource otherwise.
        If tmpLanguage <> fMain.CurrLanguage Then
            If fMain.CurrLanguage = "Japanese" Then
                MsgBox("Please restart the VectorPro application after making a language selection.", MsgBoxStyle.Exclamation, "Language")
            Else
                MsgBox(My.Resources.JapaneseRes.LanguageChangeMsg, MsgBoxStyle.Exclamation, "Language")
            End If
        End If
        fMain.getCurrentMeasureType()
        ' Navigation runs only after a unit reset, and only when the grid has more than one row.
        If bReset And fMain.grdShot.Rows.Count > 1 Then
            fMain.grdNavigate(2, fMain.grdShot.Rows.Count)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each unit and index radio handler stores the exact token that GetIniInfo matches and
    ''' butOk_Click saves.
    ''' </summary>
    Private Sub radYards_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radYards.CheckedChanged
        grpUnits.Tag = "Yards"
    End Sub

    Private Sub radFeet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFeet.CheckedChanged
        grpUnits.Tag = "Feet"
    End Sub
    Private Sub radMeters_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMeters.CheckedChanged
        grpUnits.Tag = "Meters"
    End Sub

    Private Sub radMPH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMPH.CheckedChanged
        panSpeed.Tag = "MPH"
    End Sub

    Private Sub radFPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFPS.CheckedChanged
        panSpeed.Tag = "FPS"
    End Sub
    Private Sub radKMH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radKMH.CheckedChanged
        panSpeed.Tag = "KPH"
    End Sub
    Private Sub radMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMS.CheckedChanged
        panSpeed.Tag = "MPS"
    End Sub
    Private Sub radNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNone.CheckedChanged
        grpScore.Tag = "None"
    End Sub

    Private Sub radVector_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radVector.CheckedChanged
        grpScore.Tag = "LE"
    End Sub

    Private Sub radPTI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radPTI.CheckedChanged
        grpScore.Tag = "PTI"
    End Sub

    Private Sub radEnglish_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEnglish.CheckedChanged
        ' Labels switch to English units even while loading. Under a ja-JP UI culture they come
        ' from the Japanese resources.
        If Not Globalization.CultureInfo.CurrentUICulture.Name = "ja-JP" Then
            Label4.Text = "Altitude (feet)"
            Label5.Text = "Temperature (F)"
            Label6.Text = "Barometer (in/Hg)"
            Label2.Text = "Wind Speed (MPH)"
        Else
            Label4.Text = My.Resources.JapaneseRes.AltitudeEnglish
            Label5.Text = My.Resources.JapaneseRes.TempetureEnglish
            Label6.Text = My.Resources.JapaneseRes.BarometerEnglish
            Label2.Text = My.Resources.JapaneseRes.WindSpeedEnglish
        End If


        If fLoading Then Exit Sub
        ' Switching units raises this event for both radio buttons, so only the newly checked one
        ' converts the values. This keeps them from being converted twice.
        If radEnglish.Checked = False Then Exit Sub
        ' Converts metric to English. For example, 1013 mbar becomes 1013 × 29.92 / 1013 =
        ' "29.92", and 20 °C becomes 9/5 × 20 + 32 = "68.0". Val turns non-numeric text into 0.
        txtBar.Text = Format(Val(txtBar.Text) * 29.92 / 1013, "0.00") 'English in/Hg;1 in. Hg = 33.86 mb
        txtTemp.Text = Format((9.0 / 5.0 * Val(txtTemp.Text)) + 32, "0.0")
        txtAlt.Text = Format(Val(txtAlt.Text) / 0.3048, "0.0")
        txtWind.Text = Format((Val(txtWind.Text) / 0.44704), "0.0") '1 mph = 0.44704 m/s

    End Sub

    Private Sub radMetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMetric.CheckedChanged
        If Not Globalization.CultureInfo.CurrentUICulture.Name = "ja-JP" Then
            Label4.Text = "Altitude (meters)"
            Label5.Text = "Temperature (C)"
            Label6.Text = "Barometer (mbar)"
            Label2.Text = "Wind Speed (m/s)"
        Else
            Label4.Text = My.Resources.JapaneseRes.AltitudeMetric
            Label5.Text = My.Resources.JapaneseRes.TempetureMetric
            Label6.Text = My.Resources.JapaneseRes.BarometerMetric
            Label2.Text = My.Resources.JapaneseRes.WindSpeedMetric
        End If
        If fLoading Then Exit Sub
        If radMetric.Checked = False Then Exit Sub
        ' Converts English to metric. For example, 29.92 in/Hg becomes "1013.00", 1000 ft becomes
        ' "304.8", and 10 mph becomes 4.4704, shown as "4.5".
        txtBar.Text = Format(Val(txtBar.Text) * 1013 / 29.92, "0.00") '1 in. Hg = 33.86 mb
        txtTemp.Text = Format((5.0 / 9.0) * (Val(txtTemp.Text) - 32), "0.0")
        txtAlt.Text = Format(Val(txtAlt.Text) * 0.3048, "0.0")
        txtWind.Text = Format(Val(txtWind.Text) * 0.44704, "0.0") 'METRIC m/s;1 mph = 0.44704 m/s
    End Sub

    ''' <summary>
    ''' Defaults are given in English units: sea level, 70 °F, 29.92 in/Hg, 20% humidity and calm
    ''' wind. They are not saved until OK is clicked.
    ''' </summary>
    Private Sub butDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDefault.Click
        txtAlt.Text = CStr(0)
        txtTemp.Text = CStr(70)
        txtBar.Text = CStr(29.92)
        txtHum.Text = CStr(20)
        txtWind.Text = CStr(0)
        txtWindir.Text = CStr(0)
        ' With metric selected, the same formulas as radMetric_CheckedChanged give 0.0 m, 21.1 °C
        ' and 1013.00 mbar. Humidity and wind direction need no conversion.
        If radMetric.Checked = True Then
            txtBar.Text = Format(Val(txtBar.Text) * 1013 / 29.92, "0.00") '1 in. Hg = 33.86 mb
            txtTemp.Text = Format((5.0 / 9.0) * (Val(txtTemp.Text) - 32), "0.0")
            txtAlt.Text = Format(Val(txtAlt.Text) * 0.3048, "0.0")
            txtWind.Text = Format(Val(txtWind.Text) * 0.44704, "0.0") 'METRIC m/s;1 mph = 0.44704 m/s
        End If

    End Sub

    ''' <summary>
    ''' Written at once to the same file as vectorProINI, so Cancel does not undo it.
    ''' </summary>
    Private Sub chkIntro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntro.CheckedChanged
        If fLoading Then Exit Sub

        If chkIntro.Checked Then
            INI.WriteIniKeyValue(Application.StartupPath & "\VectorPro.ini", "StartUp", "Intro", "True")
        Else
            INI.WriteIniKeyValue(Application.StartupPath & "\VectorPro.ini", "StartUp", "Intro", "False")
        End If
    End Sub

    Private Sub cmbLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLang.SelectedIndexChanged
        ' Changes the main form's language as soon as the selection moves, before OK is clicked.
        ' Cancel does not restore it.
        fMain.CurrLanguage = cmbLang.Text
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    Private Sub chkShowWizardMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowWizardMsg.CheckedChanged
        If fLoading Then Exit Sub

        If chkShowWizardMsg.Checked Then
            INI.WriteIniKeyValue(Application.StartupPath & "\VectorPro.ini", "StartUp", "ShowWizardMsg", "True")
        Else
            INI.WriteIniKeyValue(Application.StartupPath & "\VectorPro.ini", "StartUp", "ShowWizardMsg", "False")
        End If
    End Sub

    Private Sub chkDisableTarget_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisableTarget.CheckedChanged

        Try
            ' Disabled while the ini is written and the engine is notified, so repeated clicks
            ' cannot overlap. Only a SystemException is caught; the catch re-enables the box and shows it.
            chkDisableTarget.Enabled = False

            If fLoading = False Then

                ' A checked box writes "0" and a clear box writes "1", the inverse mapping used in
                ' Load.
                If chkDisableTarget.Checked = True Then
                    INI.WriteIniKeyValue(vectorINI, "Setup", "StaticCalibrationBotImage", "0")
                Else
                    INI.WriteIniKeyValue(vectorINI, "Setup", "StaticCalibrationBotImage", "1")
                End If
                ' The engine rereads its ini so the new value applies, and then receives the exit
                ' command with zero arguments and an empty string.
                fMain.vd.Engine_ReadInI()
                fMain.vd.VectorProAction(vpCmd.VP_CMD_EXIT, 0, 0, "")

            End If


            chkDisableTarget.Enabled = True

        Catch ex As SystemException

            chkDisableTarget.Enabled = True
            MsgBox("Error: " & ex.Message)

        End Try


    End Sub
End Class
