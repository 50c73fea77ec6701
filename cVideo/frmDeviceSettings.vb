' Lets the user pick and configure a capture device for the icPrev video control, and saves the
' result to device.xml when OK is pressed. The form snapshots the device state when it loads. It
' then fills a chain of combo boxes: device, then video norm, then video format, then frame rate.
' Each selection writes straight to icPrev and refreshes the next combo through its
' SelectedIndexChanged handler. Cancel writes the snapshot back. OK saves the state to a file and
' asks the main cVideo form, set earlier through SetRef, to reload the device. The camera-use flag
' lives in VectorPro.ini beside the executable.
Imports System.Windows.Forms.Control
Imports System.Globalization
Imports System.Threading

Public Class frmDeviceSettings

#Region "Variables"
    ''' <summary>
    ''' INI helper shared by the constructor, Load, Cancel and the camera checkbox for all reads and
    ''' writes of ini files.
    ''' </summary>
    Dim st As New cFileIni
    ''' <summary>
    ''' Holds the Camera/Use value read at Load, as "True" or "False". ChkUseCamera writes to the
    ''' ini at once, so Cancel writes this value back to undo that change.
    ''' </summary>
    Dim UseVideo As String
    Dim VectorPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\BrateTec\Vector"
    Dim VectorProPath As String = Application.StartupPath
    Dim VectorProINI As String = VectorProPath & "\VectorPro.ini"

    ''' <summary>
    ''' Snapshot of icPrev taken before the user edits anything. Each ...Avail flag records whether
    ''' that property existed at snapshot time, so the restore only writes back properties the
    ''' device actually had.
    ''' </summary>
    Private Structure Settings
        Dim DeviceAvail As Boolean
        Dim Device As String
        Dim VideoNormAvail As Boolean
        Dim VideoNorm As String
        Dim VideoFormat As String
        Dim FrameRateAvail As Boolean
        Dim FrameRate As Double
        Dim InputChannelAvail As Boolean
        Dim InputChannel As String
        Dim FlipVAvail As Boolean
        Dim FlipV As Boolean
        Dim FlipHAvail As Boolean
        Dim FlipH As Boolean
    End Structure
    Private DeviceState As Settings

    ''' <summary>
    ''' Placeholder shown as the only combo item when a list is empty or unsupported; the combo is
    ''' then disabled.
    ''' </summary>
    Private Const NOT_AVAILABLE As String = "n/a"

    ' Our main form.
    Private fMain As cVideo

#End Region

#Region "Code"

    ''' <summary>
    ''' The culture is chosen before InitializeComponent, so the controls are built under the chosen
    ''' UI culture.
    ''' </summary>
    Public Sub New()

        Dim strPath As String
        strPath = Application.StartupPath
        ' Swaps the last folder of the startup path for "vpProcess", e.g. "C:\A\B" gives
        ' LastIndexOf 4, Mid keeps "C:\A\", result "C:\A\vpProcess".
        strPath = Mid(strPath, 1, strPath.LastIndexOf("\") + 1) & "vpProcess"
        Me.Cursor = Cursors.WaitCursor
        ' Turns off the cross-thread check for every control in the process, not just this form.
        Control.CheckForIllegalCrossThreadCalls = False
        ' Dir returns an empty string when the file is missing, so Japanese is considered only
        ' when certificates.ini exists.
        If Len(Dir(strPath & "\certificates.ini")) > 0 Then
            If st.GetIniKeyValue(strPath & "\certificates.ini", "Languages", "Japanese", "") = "Enabled" _
            AndAlso st.GetIniKeyValue(strPath & "\vpProcess.ini", "Setup", "Language", "") = "Japanese" Then
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("ja-JP")
                ' A new CultureInfo built from the name (with user overrides) is writable, unlike
                ' the one just assigned, so its decimal separator can be forced to "." before it
                ' replaces the UI culture.
                Dim culture As New CultureInfo(Thread.CurrentThread.CurrentUICulture.Name, True)
                culture.NumberFormat.NumberDecimalSeparator = "."
                System.Threading.Thread.CurrentThread.CurrentUICulture = culture
            End If
        End If
        Me.Cursor = Cursors.Default
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Must be called before OK is pressed or a device is picked while device.xml exists, because
    ''' both paths call into fMain.
    ''' </summary>
    Public Sub SetRef(ByRef fm As cVideo)
        fMain = fm
    End Sub

#End Region

    ''' <summary>
    ''' Order matters here: the snapshot is taken before UpdateDevices, because filling and
    ''' selecting cboDevice fires the change handlers, which write to icPrev.
    ''' </summary>
    Private Sub frmDeviceSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Setting Checked here can raise ChkUseCamera_CheckedChanged, which only writes back
            ' the value just read.
            If st.GetIniKeyValue(VectorProINI, "Camera", "Use", "") = "True" Then
                ChkUseCamera.Checked = True
                UseVideo = "True"
            Else
                ChkUseCamera.Checked = False
                UseVideo = "False"
            End If

            ' Format and frame-rate combos are editable only when Test/Debug is "True".
            ' UpdateFrameRates later copies the format combo's disabled state to the frame-rate
            ' combo.
            If st.GetIniKeyValue(VectorProINI, "Test", "Debug", "") = "True" Then
                cboVideoFormat.Enabled = True
                cboFrameRate.Enabled = True
            Else
                cboVideoFormat.Enabled = False
                cboFrameRate.Enabled = False
            End If


            ' While the live video is running, the device settings dialog is not
            ' available because changes to the device state can depend on the
            ' the stream state.

            If icPrev.DeviceValid AndAlso icPrev.LiveVideoRunning Then

                ' Hides every setting control and shrinks the form to a small message box with
                ' only OK. In this state no snapshot is taken and no device list is filled.
                lblDevice.Visible = False
                lblVideoNorm.Visible = False
                lblVideoFormat.Visible = False
                lblFrameRate.Visible = False
                lblInputChannel.Visible = False
                lblSerial.Visible = False
                cboDevice.Visible = False
                cboVideoNorm.Visible = False
                cboVideoFormat.Visible = False
                cboFrameRate.Visible = False
                cboInputChannel.Visible = False
                txtSerial.Visible = False
                chkFlipV.Visible = False
                chkFlipH.Visible = False

                cmdCancel.Visible = False
                Me.Text = "Error"
                Me.Width = 225
                Me.Height = 138

                cmdOK.Top = 85
                cmdOK.Left = 134
                lblErrorMessage.Text = "The device settings dialog is not available while the live video is running." & vbNewLine & vbNewLine & "Stop the live video first."
                lblErrorMessage.Visible = True

            Else

                ' Initialize checks for state changes.
                SaveDeviceSettings()

                ' Update the device selection combo.
                UpdateDevices()

            End If

        Catch ex As Exception

            ' Any exception during Load is reported with its stack trace and the form stays open.
            MsgBox("Device Setting Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the snapshot back into icPrev and restores the Camera/Use ini value before closing.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        RestoreDeviceSettings()

        Me.Close()

    End Sub

    ''' <summary>
    ''' With no valid device, OK just closes. Otherwise the state is written to device.xml and
    ''' Device is cleared before fMain.loadDevice is called.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            With icPrev
                If .DeviceValid = True Then
                    .SaveDeviceStateToFile(Application.StartupPath & "\device.xml")
                    .Device = ""
                    fMain.loadDevice()
                End If

            End With


            Me.Close()

        Catch ex As Exception

            MsgBox("Device OK Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Runs for real selections and also for the programmatic selections made by UpdateDevices,
    ''' including the "n/a" placeholder.
    ''' </summary>
    Private Sub cboDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDevice.SelectedIndexChanged
        Dim SerNum As String
        Dim I As Integer
        Dim DV As Object
        I = 0

        Me.Cursor = Cursors.WaitCursor
        ' Any error jumps to the label below, which restores the cursor and shows the error.
        On Error GoTo ErrorHandler
        ' This stop-and-reset step runs before the Enabled check, so it happens whenever
        ' device.xml exists, even for the placeholder.
        If Len(Dir(Application.StartupPath & "\device.xml")) > 0 Then
            fMain.LiveStopReleaseMemory()
            fMain.resetDeviceFile()
        End If

        ' A disabled combo holds only the placeholder, so the device and its dependent lists are
        ' left alone.
        If cboDevice.Enabled = True Then
            ' The device has changed.
            icPrev.Device = cboDevice.Text
            txtSerial.Text = NOT_AVAILABLE
            For Each DV In icPrev.Devices
                If DV.Name = cboDevice.Text Then
                    If icPrev.Devices(I).GetSerialNumber(SerNum) Then
                        txtSerial.Text = SerNum
                        Exit For
                    End If
                End If
                I = I + 1
            Next

            ' UpdateVideoNorms selects a norm, which raises cboVideoNorm_SelectedIndexChanged and
            ' so also refreshes formats and frame rates.
            UpdateVideoNorms()
            UpdateInputChannels()
            UpdateFlip()
        End If

        ' On the normal path the cursor is reset here and the sub exits, so the handler label
        ' below runs only after an error.
        Me.Cursor = Cursors.Default
        Exit Sub
ErrorHandler:
        Me.Cursor = Cursors.Default
        MsgBox("Device cboDevice SelectIndexChanged Error: " & Err.Description)

    End Sub

    ''' <summary>
    ''' UpdateVideoFormats runs even when the norm combo is disabled, so selecting the "n/a" norm
    ''' still refreshes formats for the new device.
    ''' </summary>
    Private Sub cboVideoNorm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVideoNorm.SelectedIndexChanged

        Try

            If cboVideoNorm.Enabled Then
                ' The video norm has changed.
                icPrev.VideoNorm = cboVideoNorm.Text
            End If

            ' Update the available formats.
            UpdateVideoFormats()

        Catch ex As Exception

            MsgBox("Device cboVideoNorm SelectIndexChanged Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    Private Sub cboInputChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInputChannel.SelectedIndexChanged

        Try

            If cboInputChannel.Enabled Then
                icPrev.InputChannel = cboInputChannel.Text
            End If

        Catch ex As Exception

            MsgBox("Device cboInputChannel SelectIndexChanged Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' No Enabled check here, because this combo's Enabled state follows the debug flag rather than
    ''' availability; the selected text is always passed to icPrev.
    ''' </summary>
    Private Sub cboVideoFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVideoFormat.SelectedIndexChanged

        Try

            ' cboVideoFormat can change while the cboDevice and cboVideoNorm
            ' lists are being refreshed.
            icPrev.VideoFormat = CStr(cboVideoFormat.SelectedItem)
            UpdateFrameRates()

        Catch ex As Exception

            MsgBox("Device cboVideoFormat SelectIndexChanged Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Val returns 0 for empty or non-numeric text, so the rate is written only for a positive
    ''' value, e.g. Val(" 30") = 30.
    ''' </summary>
    Private Sub cboFrameRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFrameRate.SelectedIndexChanged

        Try

            If Val(cboFrameRate.Text) > 0 Then
                icPrev.DeviceFrameRate = Val(cboFrameRate.Text)
            End If

        Catch ex As Exception

            MsgBox("Device cboFrameRate SelectIndexChanged Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Click is raised only by the user, so the Checked changes made in UpdateFlip do not pass
    ''' through here.
    ''' </summary>
    Private Sub chkFlipV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlipV.Click

        If icPrev.DeviceFlipVerticalAvailable Then
            icPrev.DeviceFlipVertical = chkFlipV.Checked
        End If

    End Sub

    Private Sub chkFlipH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlipH.Click

        If icPrev.DeviceFlipHorizontalAvailable Then
            icPrev.DeviceFlipHorizontal = chkFlipH.Checked
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the device list and reselects icPrev's current device, which starts the whole
    ''' norm/format/rate/flip cascade through cboDevice_SelectedIndexChanged.
    ''' </summary>
    Private Sub UpdateDevices()
        Dim DeviceName As Object
        Try
            cboDevice.Items.Clear()

            If icPrev.Devices.Length > 0 Then

                For Each DeviceName In icPrev.Devices
                    ' Compares case-insensitively, so any spelling of the screen-capture source is
                    ' left out of the list.
                    If LCase(DeviceName.ToString) = LCase("LEAD Screen Capture") Then
                        ' Ignoring Screen Capture from device list
                    Else
                        cboDevice.Items.Add(DeviceName.ToString)
                    End If
                Next

                If icPrev.DeviceValid Then
                    ' The selection happens before Enabled is set to True below, so the change
                    ' handler sees the combo's earlier Enabled state. If the current device is not
                    ' in the list, nothing is selected.
                    cboDevice.SelectedItem = icPrev.Device
                End If

                cboDevice.Enabled = True
            Else
                cboDevice.Items.Add(NOT_AVAILABLE)
                cboDevice.Enabled = False
                ' Selecting index 0 still raises the change handler; because the combo is
                ' disabled, only the device.xml step can run.
                cboDevice.SelectedIndex = 0
            End If

        Catch ex As Exception

            MsgBox("Device Setting (Update DV Setting) Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    Private Sub UpdateVideoNorms()
        Dim VideoNorm As Object

        Try

            cboVideoNorm.Items.Clear()

            If icPrev.VideoNormAvailable Then
                For Each VideoNorm In icPrev.VideoNorms
                    cboVideoNorm.Items.Add(VideoNorm.ToString)
                Next

                ' Selecting the current norm raises cboVideoNorm_SelectedIndexChanged, which
                ' refreshes the formats.
                cboVideoNorm.SelectedItem = icPrev.VideoNorm
                cboVideoNorm.Enabled = True
            Else
                cboVideoNorm.Items.Add(NOT_AVAILABLE)
                cboVideoNorm.Enabled = False
                cboVideoNorm.SelectedIndex = 0
            End If

        Catch ex As Exception

            MsgBox("Update VideoNorms Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Lists only the device's formats whose text contains "RGB24"; InStr returns a position, and
    ''' any nonzero position counts as True.
    ''' </summary>
    Private Sub UpdateVideoFormats()
        Dim VideoFormat As Object

        Try

            cboVideoFormat.Items.Clear()

            If icPrev.DeviceValid Then

                For Each VideoFormat In icPrev.VideoFormats
                    If InStr(VideoFormat.ToString, "RGB24") Then
                        cboVideoFormat.Items.Add(VideoFormat.ToString)
                    End If
                Next

                ' Picks the last RGB24 format in the list. If none matched, Count - 1 is -1, which
                ' clears the selection.
                cboVideoFormat.SelectedIndex = cboVideoFormat.Items.Count - 1
                If Not cboVideoFormat.Enabled Then
                    cboVideoFormat.Enabled = False
                End If
            Else
                cboVideoFormat.Items.Add(NOT_AVAILABLE)
                If Not cboVideoFormat.Enabled Then
                    cboVideoFormat.Enabled = False
                End If
                cboVideoFormat.SelectedIndex = 0
            End If

        Catch ex As Exception

            MsgBox("Update VideoFormats Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as UpdateVideoNorms, but selecting an input channel refreshes nothing further.
    ''' </summary>
    Private Sub UpdateInputChannels()
        Dim InputChannel As Object

        Try

            cboInputChannel.Items.Clear()

            If icPrev.InputChannelAvailable Then
                For Each InputChannel In icPrev.InputChannels
                    cboInputChannel.Items.Add(InputChannel.ToString)
                Next

                cboInputChannel.SelectedItem = icPrev.InputChannel
                cboInputChannel.Enabled = True
            Else
                cboInputChannel.Items.Add(NOT_AVAILABLE)
                cboInputChannel.Enabled = False
                cboInputChannel.SelectedIndex = 0
            End If

        Catch ex As Exception

            MsgBox("Update InputChannels Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Lists the rates with Str, which always uses "." as the decimal mark, and preselects the
    ''' highest one.
    ''' </summary>
    Private Sub UpdateFrameRates()
        Dim FrameRate As Object
        Dim indxMaxFrameRate As Integer
        Dim strMaxFrameRate As String

        Try
            cboFrameRate.Items.Clear()

            If icPrev.DeviceFrameRateAvailable Then

                strMaxFrameRate = "0"
                For Each FrameRate In icPrev.DeviceFrameRates
                    ' Str puts a leading space before positive numbers, e.g. Str(30) gives " 30";
                    ' Val accepts it when the text is read back.
                    cboFrameRate.Items.Add(Str(FrameRate))

                    'We want to select the maximum allowed frame rate as the default
                    If FrameRate > Val(strMaxFrameRate) Then
                        ' Example with rates 15, 30, 7.5: 15 > 0 gives index 0, 30 > 15 gives
                        ' index 1, 7.5 is smaller, so " 30" is selected. On ties the first entry
                        ' is kept.
                        strMaxFrameRate = Str(FrameRate)
                        indxMaxFrameRate = cboFrameRate.Items.Count - 1
                    End If
                Next

                ' Only disables, never enables, so the frame-rate combo follows the debug-driven
                ' state of the format combo.
                If Not cboVideoFormat.Enabled Then
                    cboFrameRate.Enabled = False
                End If

                ' Setting the index raises cboFrameRate_SelectedIndexChanged, which writes the
                ' chosen rate to icPrev.
                cboFrameRate.SelectedIndex = indxMaxFrameRate
            Else
                ' When rates cannot be listed, the current rate is shown as the only item, and
                ' selecting it writes that same rate back.
                cboFrameRate.Items.Add(Str(icPrev.DeviceFrameRate))
                If Not cboVideoFormat.Enabled Then
                    cboFrameRate.Enabled = False
                End If
                cboFrameRate.SelectedIndex = 0
            End If

        Catch ex As Exception

            MsgBox("Update FrameRates Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors icPrev's flip support: an unsupported axis is shown disabled and unchecked, a
    ''' supported one shows its current value.
    ''' </summary>
    Private Sub UpdateFlip()

        Try

            If icPrev.DeviceFlipHorizontalAvailable Then
                chkFlipH.Enabled = True

                If icPrev.DeviceFlipHorizontal Then
                    chkFlipH.Checked = True
                Else
                    chkFlipH.Checked = False
                End If

            Else
                chkFlipH.Enabled = False
                chkFlipH.Checked = False
            End If

            If icPrev.DeviceFlipVerticalAvailable Then
                chkFlipV.Enabled = True

                If icPrev.DeviceFlipVertical Then
                    chkFlipV.Checked = True
                Else
                    chkFlipV.Checked = False
                End If

            Else
                chkFlipV.Enabled = False
                chkFlipV.Checked = False
            End If

        Catch ex As Exception

            MsgBox("Update Flip Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' The device is assigned first, before the properties that belong to it. VideoFormat is
    ''' written whenever a device was saved, since its availability is not recorded.
    ''' </summary>
    Private Sub RestoreDeviceSettings()

        Try

            If DeviceState.DeviceAvail Then
                icPrev.Device = DeviceState.Device
                If DeviceState.VideoNormAvail Then
                    icPrev.VideoNorm = DeviceState.VideoNorm
                End If
                icPrev.VideoFormat = DeviceState.VideoFormat
                If DeviceState.FrameRateAvail Then
                    icPrev.DeviceFrameRate = DeviceState.FrameRate
                End If
                If DeviceState.InputChannelAvail Then
                    icPrev.InputChannel = DeviceState.InputChannel
                End If
                If DeviceState.FlipVAvail Then
                    icPrev.DeviceFlipVertical = DeviceState.FlipV
                End If
                If DeviceState.FlipHAvail Then
                    icPrev.DeviceFlipHorizontal = DeviceState.FlipH
                End If
            End If

            ' Runs even with no saved device, so Cancel always undoes checkbox edits to the ini.
            st.WriteIniKeyValue(VectorProINI, "Camera", "Use", UseVideo)

        Catch ex As Exception

            MsgBox("RestoreDeviceSettings Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Called once from Load, before any combo is filled, so it captures icPrev as it was before
    ''' the dialog changed anything.
    ''' </summary>
    Private Sub SaveDeviceSettings()

        Try

            ' The device might be set to Nothing by the user to avoid activating
            ' the device.
            If icPrev.DeviceValid Then
                DeviceState.DeviceAvail = True
                DeviceState.Device = icPrev.Device
                If icPrev.VideoNormAvailable Then
                    DeviceState.VideoNormAvail = True
                    DeviceState.VideoNorm = icPrev.VideoNorm
                Else
                    DeviceState.VideoNormAvail = False
                End If
                DeviceState.VideoFormat = icPrev.VideoFormat
                If icPrev.DeviceFrameRateAvailable Then
                    DeviceState.FrameRateAvail = True
                    DeviceState.FrameRate = icPrev.DeviceFrameRate
                Else
                    DeviceState.FrameRateAvail = False
                End If
                If icPrev.InputChannelAvailable Then
                    DeviceState.InputChannelAvail = True
                    DeviceState.InputChannel = icPrev.InputChannel
                Else
                    DeviceState.InputChannelAvail = False
                End If
                If icPrev.DeviceFlipVerticalAvailable Then
                    DeviceState.FlipVAvail = True
                    DeviceState.FlipV = icPrev.DeviceFlipVertical
                Else
                    DeviceState.FlipVAvail = False
                End If
                If icPrev.DeviceFlipHorizontalAvailable Then
                    DeviceState.FlipHAvail = True
                    DeviceState.FlipH = icPrev.DeviceFlipHorizontal
                Else
                    DeviceState.FlipHAvail = False
                End If
            Else
                ' With DeviceAvail False, the other fields keep their previous values, and
                ' RestoreDeviceSettings skips all of them.
                DeviceState.DeviceAvail = False
            End If

        Catch ex As Exception

            MsgBox("Device Setting (Save DV Setting) Error: " & (ex.Message) & vbNewLine & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Writes on every change, so the ini is updated before OK or Cancel; Cancel rewrites the value
    ''' captured at Load.
    ''' </summary>
    Private Sub ChkUseCamera_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkUseCamera.CheckedChanged
        If ChkUseCamera.Checked Then
            st.WriteIniKeyValue(VectorProINI, "Camera", "Use", "True")
        Else
            st.WriteIniKeyValue(VectorProINI, "Camera", "Use", "False")
        End If

    End Sub

    ''' <summary>
    ''' Reselecting the current device reruns the whole cascade, including the device.xml
    ''' stop-and-reset step when that file exists.
    ''' </summary>
    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        UpdateDevices()
    End Sub

    ''' <summary>
    ''' Starts live video scaled to icPrev's own height and width instead of the default display
    ''' size. Load only checks for running video when the dialog opens, so starting it here does not
    ''' hide the controls.
    ''' </summary>
    Private Sub butTest_Click(sender As Object, e As EventArgs) Handles butTest.Click
        If icPrev.DeviceValid Then
            icPrev.LiveDisplayDefault = False
            icPrev.LiveDisplayHeight = icPrev.Height
            icPrev.LiveDisplayWidth = icPrev.Width
            icPrev.LiveStart()
        End If
    End Sub

End Class
