
''' <summary>
''' Shows an About dialog with the application version, the build time of VectorPro.exe, a camera
''' serial number from the INI file, and the version and timestamp of each helper module found on
''' disk. SetRef has to run before the form loads, because the Load handler reads the main form and
''' the firmware string that SetRef stores. The release-notes link and the OK button both close the
''' dialog.
''' </summary>
Public Class frmHelpAbout

    Dim fmain As Form1
    Dim firmware As String = ""
    Private Sub frmHelpAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lVersion.Text = "VectorPro Ver. " & Application.ProductVersion
        ldate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\VectorPro.exe")
        ' The serial comes from the Cam0Status section, SerialNumber key, of the main form's INI
        ' file, with "" as the default, so a missing key shows just "Serial: ". This line throws
        ' if SetRef has not set fmain.
        lSerial.Text = "Serial: " & fmain.INI.GetIniKeyValue(fmain.vectorPath & "\" & fmain.INIFile, "Cam0Status", "SerialNumber", "")
        Dim vFile As System.Diagnostics.FileVersionInfo
        ' Dir returns an empty string when the file is absent, so a missing module skips its block
        ' and its labels keep their designer text. vFile is reused by each block.
        If Len(Dir(fmain.vpProcessPath & "\vpProcess.exe")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(fmain.vpProcessPath & "\vpProcess.exe")
            LVPCapture.Text = "vpProcess Ver. " & vFile.FileVersion
            LVPCaptureDate.Text = System.IO.File.GetLastWriteTime(fmain.vpProcessPath & "\vpProcess.exe")
        End If

        If Len(Dir(Application.StartupPath & "\cReports.dll")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\cReports.dll")
            LCreports.Text = "Reports Ver. " & vFile.FileVersion
            LCreportsDate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\cReports.dll")
        End If

        If Len(Dir(Application.StartupPath & "\cProFile.dll")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\cProFile.dll")
            LCProfile.Text = "Profile Ver. " & vFile.FileVersion
            LCProfileDate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\cProFile.dll")
        End If

        If Len(Dir(Application.StartupPath & "\cVideo.dll")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\cVideo.dll")
            LCVideo.Text = "Video Ver. " & vFile.FileVersion
            LCVideoDate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\cVideo.dll")
        End If

        If Len(Dir(Application.StartupPath & "\cPlayer.dll")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\cPlayer.dll")
            LCPlayer.Text = "Player Ver. " & vFile.FileVersion
            LCPlayerDate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\cPlayer.dll")
        End If

        If Len(Dir(Application.StartupPath & "\cImpact.dll")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\cImpact.dll")
            LCImpact.Text = "Impact Ver. " & vFile.FileVersion
            LCImpactDate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\cImpact.dll")
        End If

        If Len(Dir(Application.StartupPath & "\VectorData.dll")) > 0 Then
            vFile = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.StartupPath & "\VectorData.dll")
            LVectorData.Text = "VectorData Ver. " & vFile.FileVersion
            LVectorDataDate.Text = System.IO.File.GetLastWriteTime(Application.StartupPath & "\VectorData.dll")
        End If

        ' This is the firmware text passed to SetRef; it stays "" if SetRef is given an empty
        ' value.
        lFirmwareVersion.Text = firmware
    End Sub

    ''' <summary>
    ''' Call this after constructing the form and before showing it, since the Load handler reads
    ''' both values.
    ''' </summary>
    Public Sub SetRef(ByRef fm As Form1, firm As String)
        firmware = firm
        fmain = fm
        Me.Focus()
    End Sub


    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Me.Close()
    End Sub

    Private Sub lReleaseNotes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lReleaseNotes.LinkClicked
        ' If the RTF exists, Help.ShowHelp opens it; otherwise a message box reports that it is
        ' missing. The dialog then closes in both cases.
        If Len(Dir(Application.StartupPath & "\ReleaseNotes.rtf")) > 0 Then
            Help.ShowHelp(Me, Application.StartupPath & "\ReleaseNotes.rtf")
        Else
            MsgBox("ReleaseNotes.rtf File Missing.")
        End If

        Me.Close()
    End Sub

End Class
