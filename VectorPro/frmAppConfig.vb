''' <summary>
''' Lets the user switch six parts of the main form on or off, and keeps each choice as "enabled" or
''' "disabled" under the ApplicationConfig section of the file named by fMain.VectorProINI. SetRef
''' must supply the main form before the form loads, because Load reads that file path from it. Load
''' sets each radio pair from the stored value and keeps that value in the matching panel's Tag.
''' Save writes the current choices to the file and to the main form's view flags, then asks the
''' main form to reapply its layout. Cancel rebuilds the file entries and flags from the Tag
''' snapshots.
''' </summary>
Public Class frmAppConfig

    ''' <summary>
    ''' Main form whose view flags, picNav control and INI path this form reads and changes; it
    ''' stays Nothing until SetRef runs.
    ''' </summary>
    Private fMain As Form1
    Dim INI As New cFileIni

    ''' <summary>
    ''' Load dereferences fMain, so this must be called before the form is shown; BringToFront and
    ''' Focus raise the window above the main form.
    ''' </summary>
    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
        Me.BringToFront()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Any stored text other than exactly "enabled" selects the second radio button of the pair.
    ''' </summary>
    Private Sub frmAppConfig_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        'INSTRUCTION
        Dim nowenabled = ""
        nowenabled = INI.GetIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "instruction", "enabled")
        If nowenabled = "enabled" Then
            radInst1.Checked = True
        Else
            radInst2.Checked = True
        End If
        ' The value as read is kept in the panel Tag for butCancel_Click; the five sections below
        ' follow the same pattern.
        panInst.Tag = nowenabled

        'PRACTICE
        nowenabled = INI.GetIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "practice", "enabled")
        If nowenabled = "enabled" Then
            radPract1.Checked = True
        Else
            radPract2.Checked = True
        End If
        panPractice.Tag = nowenabled

        'FITTING
        nowenabled = INI.GetIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "fitting", "enabled")
        If nowenabled = "enabled" Then
            radFit1.Checked = True
        Else
            radFit2.Checked = True
        End If
        panFit.Tag = nowenabled

        'REPORTS
        nowenabled = INI.GetIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "reportsmenu", "enabled")
        If nowenabled = "enabled" Then
            radReport1.Checked = True
        Else
            radReport2.Checked = True
        End If
        panReports.Tag = nowenabled

        'OPTIONS
        nowenabled = INI.GetIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "optionsmenu", "enabled")
        If nowenabled = "enabled" Then
            radOption1.Checked = True
        Else
            radOption2.Checked = True
        End If
        panOptions.Tag = nowenabled

        'VIDEO
        nowenabled = INI.GetIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "videocontrol", "enabled")
        If nowenabled = "enabled" Then
            radVideo1.Checked = True
        Else
            radVideo2.Checked = True
        End If
        panVideo.Tag = nowenabled

    End Sub

    ''' <summary>
    ''' Each option is written to the file and mirrored into the main form's flag before the
    ''' activity check further down runs.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSave.Click
        ' Rebuilt from zero; only Instruction, Practice and Fitting add to it, so it ends between
        ' 0 and 3.
        fMain.ViewsAvailable = 0
        ' Each enabled activity overwrites tabindex, so it ends at the last enabled one in the
        ' order Instruction (1), Practice (2), Fitting (3). For example, Instruction plus Fitting
        ' gives 3, and Practice alone gives 2.
        Dim tabindex = 0

        'INSTRUCTIONS
        If radInst1.Checked = True Then
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "instruction", "enabled")
            fMain.InstructionView = True
            tabindex = 1
            fMain.ViewsAvailable = fMain.ViewsAvailable + 1
        Else
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "instruction", "disabled")
            fMain.InstructionView = False
        End If

        'PRACTICE
        If radPract1.Checked = True Then
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "practice", "enabled")
            fMain.PracticeView = True
            tabindex = 2
            fMain.ViewsAvailable = fMain.ViewsAvailable + 1
        Else
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "practice", "disabled")
            fMain.PracticeView = False
        End If

        'FITTING
        If radFit1.Checked = True Then
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "fitting", "enabled")
            fMain.FittingView = True
            tabindex = 3
            fMain.ViewsAvailable = fMain.ViewsAvailable + 1
        Else
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "fitting", "disabled")
            fMain.FittingView = False
        End If

        'REPORTS
        If radReport1.Checked = True Then
            ' Reports, Options and Video update only their file entry and flag; they neither count
            ' toward ViewsAvailable nor choose tabindex.
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "reportsmenu", "enabled")
            fMain.ReportsView = True
        Else
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "reportsmenu", "disabled")
            fMain.ReportsView = False
        End If

        'OPTIONS
        If radOption1.Checked = True Then
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "optionsmenu", "enabled")
            fMain.OptionsView = True
        Else
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "optionsmenu", "disabled")
            fMain.OptionsView = False
        End If

        'VIDEO
        If radVideo1.Checked = True Then
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "videocontrol", "enabled")
            fMain.VideoView = True
        Else
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "videocontrol", "disabled")
            fMain.VideoView = False
        End If

        ' At least one of the three activities must be on; Exit Sub keeps the form open so the
        ' user can change the selection.
        If (radInst1.Checked = False And radPract1.Checked = False And radFit1.Checked = False) Then
            MsgBox("Please leave atleast one Activity (Instruction, Practice, or Fitting) enabled", vbExclamation, "Application Configuration Error")
            Exit Sub
        Else
            ' picNav is shown only when two or three activities are available.
            If fMain.ViewsAvailable = 1 Then
                fMain.picNav.Visible = False
            Else
                fMain.picNav.Visible = True
            End If
            ' SetAppConfig runs after every flag above is set. swish then receives tabindex, which
            ' is 1 to 3 at this point because the check above rules out zero activities.
            fMain.SetAppConfig()
            fMain.swish(tabindex)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Restores the file entries, the main-form flags and the radios from the Tag snapshots taken
    ''' in Load, then closes without calling SetAppConfig or swish. Because Load shows anything
    ''' other than "enabled" as disabled, a stored value such as "off" is written back here as
    ''' "disabled".
    ''' </summary>
    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click

        ' Recounted from the snapshots, using the same three activities as Save.
        fMain.ViewsAvailable = 0
        Dim nowenabled = ""

        'INSTRUCTION
        nowenabled = panInst.Tag
        ' Tag holds an Object, so this comparison with "enabled" is late-bound; it matches only a
        ' Tag that Load set to exactly "enabled".
        If nowenabled = "enabled" Then
            radInst1.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "instruction", "enabled")
            fMain.InstructionView = True
            fMain.ViewsAvailable = fMain.ViewsAvailable + 1
        Else
            radInst2.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "instruction", "disabled")
            fMain.InstructionView = False
        End If

        'PRACTICE
        nowenabled = panPractice.Tag
        If nowenabled = "enabled" Then
            radPract1.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "practice", "enabled")
            fMain.PracticeView = True
            fMain.ViewsAvailable = fMain.ViewsAvailable + 1
        Else
            radPract2.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "practice", "disabled")
            fMain.PracticeView = False
        End If

        'FITTING
        nowenabled = panFit.Tag
        If nowenabled = "enabled" Then
            radFit1.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "fitting", "enabled")
            fMain.FittingView = True
            fMain.ViewsAvailable = fMain.ViewsAvailable + 1
        Else
            radFit2.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "fitting", "disabled")
            fMain.FittingView = False
        End If

        'REPORTS
        nowenabled = panReports.Tag
        If nowenabled = "enabled" Then
            radReport1.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "reportsmenu", "enabled")
            fMain.ReportsView = True
        Else
            radReport2.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "reportsmenu", "disabled")
            fMain.ReportsView = False
        End If

        'OPTIONS
        nowenabled = panOptions.Tag
        If nowenabled = "enabled" Then
            radOption1.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "optionsmenu", "enabled")
            fMain.OptionsView = True
        Else
            radOption2.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "optionsmenu", "disabled")
            fMain.OptionsView = False
        End If

        'VIDEO
        nowenabled = panVideo.Tag
        If nowenabled = "enabled" Then
            radVideo1.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "videocontrol", "enabled")
            fMain.VideoView = True
        Else
            radVideo2.Checked = True
            INI.WriteIniKeyValue(fMain.VectorProINI, "ApplicationConfig", "videocontrol", "disabled")
            fMain.VideoView = False
        End If

        ' Unlike Save, nothing here requires an enabled activity; if all three snapshots are
        ' disabled, ViewsAvailable is 0 and picNav is left visible.
        If fMain.ViewsAvailable = 1 Then
            fMain.picNav.Visible = False
        Else
            fMain.picNav.Visible = True
        End If
        Me.Close()

    End Sub

End Class
