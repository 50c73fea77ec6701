<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeviceSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FrameHandlerSink1 As TIS.Imaging.FrameHandlerSink
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeviceSettings))
        FrameHandlerSink1 = New TIS.Imaging.FrameHandlerSink()
        Me.cboDevice = New System.Windows.Forms.ComboBox()
        Me.cboVideoNorm = New System.Windows.Forms.ComboBox()
        Me.cboVideoFormat = New System.Windows.Forms.ComboBox()
        Me.cboFrameRate = New System.Windows.Forms.ComboBox()
        Me.cboInputChannel = New System.Windows.Forms.ComboBox()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.lblVideoNorm = New System.Windows.Forms.Label()
        Me.lblVideoFormat = New System.Windows.Forms.Label()
        Me.lblFrameRate = New System.Windows.Forms.Label()
        Me.lblInputChannel = New System.Windows.Forms.Label()
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.chkFlipV = New System.Windows.Forms.CheckBox()
        Me.chkFlipH = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblErrorMessage = New System.Windows.Forms.Label()
        Me.ChkUseCamera = New System.Windows.Forms.CheckBox()
        Me.icPrev = New TIS.Imaging.ICImagingControl()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.butTest = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.icPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'cboDevice
        Me.cboDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboDevice, "cboDevice")
        Me.cboDevice.Name = "cboDevice"
        'cboVideoNorm
        Me.cboVideoNorm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboVideoNorm, "cboVideoNorm")
        Me.cboVideoNorm.Name = "cboVideoNorm"
        'cboVideoFormat
        Me.cboVideoFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboVideoFormat, "cboVideoFormat")
        Me.cboVideoFormat.Name = "cboVideoFormat"
        'cboFrameRate
        Me.cboFrameRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFrameRate, "cboFrameRate")
        Me.cboFrameRate.Name = "cboFrameRate"
        'cboInputChannel
        Me.cboInputChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboInputChannel, "cboInputChannel")
        Me.cboInputChannel.Name = "cboInputChannel"
        'txtSerial
        resources.ApplyResources(Me.txtSerial, "txtSerial")
        Me.txtSerial.Name = "txtSerial"
        'lblDevice
        Me.lblDevice.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblDevice, "lblDevice")
        Me.lblDevice.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDevice.Name = "lblDevice"
        'lblVideoNorm
        resources.ApplyResources(Me.lblVideoNorm, "lblVideoNorm")
        Me.lblVideoNorm.Name = "lblVideoNorm"
        'lblVideoFormat
        Me.lblVideoFormat.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblVideoFormat, "lblVideoFormat")
        Me.lblVideoFormat.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblVideoFormat.Name = "lblVideoFormat"
        'lblFrameRate
        Me.lblFrameRate.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblFrameRate, "lblFrameRate")
        Me.lblFrameRate.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblFrameRate.Name = "lblFrameRate"
        'lblInputChannel
        resources.ApplyResources(Me.lblInputChannel, "lblInputChannel")
        Me.lblInputChannel.Name = "lblInputChannel"
        'lblSerial
        resources.ApplyResources(Me.lblSerial, "lblSerial")
        Me.lblSerial.Name = "lblSerial"
        'chkFlipV
        resources.ApplyResources(Me.chkFlipV, "chkFlipV")
        Me.chkFlipV.Name = "chkFlipV"
        'chkFlipH
        resources.ApplyResources(Me.chkFlipH, "chkFlipH")
        Me.chkFlipH.Name = "chkFlipH"
        'cmdOK
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(185, 18, 43)
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = False
        'cmdCancel
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(185, 18, 43)
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        'lblErrorMessage
        Me.lblErrorMessage.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblErrorMessage, "lblErrorMessage")
        Me.lblErrorMessage.Name = "lblErrorMessage"
        'ChkUseCamera
        Me.ChkUseCamera.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ChkUseCamera, "ChkUseCamera")
        Me.ChkUseCamera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ChkUseCamera.Name = "ChkUseCamera"
        Me.ChkUseCamera.UseVisualStyleBackColor = False
        'icPrev
        Me.icPrev.DeBayerMode = TIS.Imaging.DeBayerModes.Advanced
        Me.icPrev.DeBayerStartPattern = TIS.Imaging.DeBayerStartPatterns.BG
        Me.icPrev.ImageRingBufferSize = 5
        Me.icPrev.LiveDisplayHeight = 480
        Me.icPrev.LiveDisplayWidth = 640
        Me.icPrev.LiveShowLastBuffer = True
        resources.ApplyResources(Me.icPrev, "icPrev")
        Me.icPrev.Name = "icPrev"
        Me.icPrev.OverlayBitmapPosition = TIS.Imaging.PathPositions.Device
        FrameHandlerSink1.BufferCount = 5
        FrameHandlerSink1.SinkModeRunning = True
        FrameHandlerSink1.SnapMode = True
        Me.icPrev.Sink = FrameHandlerSink1
        Me.icPrev.SinkCompatibilityMode = True
        'butRefresh
        Me.butRefresh.BackColor = System.Drawing.Color.FromArgb(185, 18, 43)
        resources.ApplyResources(Me.butRefresh, "butRefresh")
        Me.butRefresh.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.UseVisualStyleBackColor = False
        'butTest
        Me.butTest.BackColor = System.Drawing.Color.FromArgb(185, 18, 43)
        resources.ApplyResources(Me.butTest, "butTest")
        Me.butTest.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butTest.Name = "butTest"
        Me.butTest.UseVisualStyleBackColor = False
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = "Label1"
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblVideoFormat)
        Me.Panel1.Controls.Add(Me.lblFrameRate)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cboVideoFormat)
        Me.Panel1.Controls.Add(Me.cboFrameRate)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Controls.Add(Me.icPrev)
        Me.Panel1.Controls.Add(Me.butRefresh)
        Me.Panel1.Controls.Add(Me.lblDevice)
        Me.Panel1.Controls.Add(Me.butTest)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblErrorMessage)
        Me.Panel1.Controls.Add(Me.ChkUseCamera)
        Me.Panel1.Controls.Add(Me.cboDevice)
        Me.Panel1.Name = "Panel1"
        'frmDeviceSettings
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.chkFlipH)
        Me.Controls.Add(Me.chkFlipV)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.lblInputChannel)
        Me.Controls.Add(Me.lblVideoNorm)
        Me.Controls.Add(Me.cboInputChannel)
        Me.Controls.Add(Me.cboVideoNorm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeviceSettings"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TopMost = True
        CType(Me.icPrev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDevice As Label
    Friend WithEvents lblVideoNorm As Label
    Friend WithEvents lblVideoFormat As Label
    Friend WithEvents lblFrameRate As Label
    Friend WithEvents lblInputChannel As Label
    Friend WithEvents lblSerial As Label
    Friend WithEvents cboDevice As ComboBox
    Friend WithEvents cboVideoNorm As ComboBox
    Friend WithEvents cboVideoFormat As ComboBox
    Friend WithEvents cboFrameRate As ComboBox
    Friend WithEvents cboInputChannel As ComboBox
    Friend WithEvents chkFlipV As CheckBox
    Friend WithEvents chkFlipH As CheckBox
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents txtSerial As TextBox
    Friend WithEvents lblErrorMessage As Label
    Friend WithEvents ChkUseCamera As System.Windows.Forms.CheckBox
    Friend WithEvents icPrev As TIS.Imaging.ICImagingControl
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents butTest As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
