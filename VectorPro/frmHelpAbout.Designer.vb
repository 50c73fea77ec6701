<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelpAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelpAbout))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lSerial = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lVersion = New System.Windows.Forms.Label()
        Me.ldate = New System.Windows.Forms.Label()
        Me.butOk = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lFirmwareVersion = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lReleaseNotes = New System.Windows.Forms.LinkLabel()
        Me.LVPAnalysis = New System.Windows.Forms.Label()
        Me.LVPAnalysisDate = New System.Windows.Forms.Label()
        Me.LVPCapture = New System.Windows.Forms.Label()
        Me.LVPCaptureDate = New System.Windows.Forms.Label()
        Me.LVectorData = New System.Windows.Forms.Label()
        Me.LVectorDataDate = New System.Windows.Forms.Label()
        Me.LCImpact = New System.Windows.Forms.Label()
        Me.LCImpactDate = New System.Windows.Forms.Label()
        Me.LCPlayer = New System.Windows.Forms.Label()
        Me.LCPlayerDate = New System.Windows.Forms.Label()
        Me.LCVideo = New System.Windows.Forms.Label()
        Me.LCVideoDate = New System.Windows.Forms.Label()
        Me.LCProfile = New System.Windows.Forms.Label()
        Me.LCProfileDate = New System.Windows.Forms.Label()
        Me.LCreports = New System.Windows.Forms.Label()
        Me.LCreportsDate = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'lSerial
        '
        Me.lSerial.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lSerial, "lSerial")
        Me.lSerial.ForeColor = System.Drawing.Color.White
        Me.lSerial.Name = "lSerial"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'lVersion
        '
        resources.ApplyResources(Me.lVersion, "lVersion")
        Me.lVersion.BackColor = System.Drawing.Color.Transparent
        Me.lVersion.ForeColor = System.Drawing.Color.White
        Me.lVersion.Name = "lVersion"
        '
        'ldate
        '
        resources.ApplyResources(Me.ldate, "ldate")
        Me.ldate.BackColor = System.Drawing.Color.Transparent
        Me.ldate.ForeColor = System.Drawing.Color.White
        Me.ldate.Name = "ldate"
        '
        'butOk
        '
        Me.butOk.BackColor = System.Drawing.Color.FromArgb(185, 18, 43)
        resources.ApplyResources(Me.butOk, "butOk")
        Me.butOk.ForeColor = System.Drawing.Color.White
        Me.butOk.Name = "butOk"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lFirmwareVersion)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.lReleaseNotes)
        Me.Panel1.Controls.Add(Me.LVPAnalysis)
        Me.Panel1.Controls.Add(Me.LVPAnalysisDate)
        Me.Panel1.Controls.Add(Me.LVPCapture)
        Me.Panel1.Controls.Add(Me.LVPCaptureDate)
        Me.Panel1.Controls.Add(Me.LVectorData)
        Me.Panel1.Controls.Add(Me.LVectorDataDate)
        Me.Panel1.Controls.Add(Me.LCImpact)
        Me.Panel1.Controls.Add(Me.LCImpactDate)
        Me.Panel1.Controls.Add(Me.LCPlayer)
        Me.Panel1.Controls.Add(Me.LCPlayerDate)
        Me.Panel1.Controls.Add(Me.LCVideo)
        Me.Panel1.Controls.Add(Me.LCVideoDate)
        Me.Panel1.Controls.Add(Me.LCProfile)
        Me.Panel1.Controls.Add(Me.LCProfileDate)
        Me.Panel1.Controls.Add(Me.LCreports)
        Me.Panel1.Controls.Add(Me.LCreportsDate)
        Me.Panel1.Controls.Add(Me.lSerial)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lVersion)
        Me.Panel1.Controls.Add(Me.ldate)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Name = "Panel1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Name = "Label9"
        '
        'lFirmwareVersion
        '
        resources.ApplyResources(Me.lFirmwareVersion, "lFirmwareVersion")
        Me.lFirmwareVersion.BackColor = System.Drawing.Color.Transparent
        Me.lFirmwareVersion.ForeColor = System.Drawing.Color.White
        Me.lFirmwareVersion.Name = "lFirmwareVersion"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'lReleaseNotes
        '
        Me.lReleaseNotes.BackColor = System.Drawing.Color.Transparent
        Me.lReleaseNotes.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.lReleaseNotes, "lReleaseNotes")
        Me.lReleaseNotes.Name = "lReleaseNotes"
        Me.lReleaseNotes.TabStop = True
        '
        'LVPAnalysis
        '
        resources.ApplyResources(Me.LVPAnalysis, "LVPAnalysis")
        Me.LVPAnalysis.BackColor = System.Drawing.Color.Transparent
        Me.LVPAnalysis.ForeColor = System.Drawing.Color.White
        Me.LVPAnalysis.Name = "LVPAnalysis"
        '
        'LVPAnalysisDate
        '
        resources.ApplyResources(Me.LVPAnalysisDate, "LVPAnalysisDate")
        Me.LVPAnalysisDate.BackColor = System.Drawing.Color.Transparent
        Me.LVPAnalysisDate.ForeColor = System.Drawing.Color.White
        Me.LVPAnalysisDate.Name = "LVPAnalysisDate"
        '
        'LVPCapture
        '
        resources.ApplyResources(Me.LVPCapture, "LVPCapture")
        Me.LVPCapture.BackColor = System.Drawing.Color.Transparent
        Me.LVPCapture.ForeColor = System.Drawing.Color.White
        Me.LVPCapture.Name = "LVPCapture"
        '
        'LVPCaptureDate
        '
        resources.ApplyResources(Me.LVPCaptureDate, "LVPCaptureDate")
        Me.LVPCaptureDate.BackColor = System.Drawing.Color.Transparent
        Me.LVPCaptureDate.ForeColor = System.Drawing.Color.White
        Me.LVPCaptureDate.Name = "LVPCaptureDate"
        '
        'LVectorData
        '
        resources.ApplyResources(Me.LVectorData, "LVectorData")
        Me.LVectorData.BackColor = System.Drawing.Color.Transparent
        Me.LVectorData.ForeColor = System.Drawing.Color.White
        Me.LVectorData.Name = "LVectorData"
        '
        'LVectorDataDate
        '
        resources.ApplyResources(Me.LVectorDataDate, "LVectorDataDate")
        Me.LVectorDataDate.BackColor = System.Drawing.Color.Transparent
        Me.LVectorDataDate.ForeColor = System.Drawing.Color.White
        Me.LVectorDataDate.Name = "LVectorDataDate"
        '
        'LCImpact
        '
        resources.ApplyResources(Me.LCImpact, "LCImpact")
        Me.LCImpact.BackColor = System.Drawing.Color.Transparent
        Me.LCImpact.ForeColor = System.Drawing.Color.White
        Me.LCImpact.Name = "LCImpact"
        '
        'LCImpactDate
        '
        resources.ApplyResources(Me.LCImpactDate, "LCImpactDate")
        Me.LCImpactDate.BackColor = System.Drawing.Color.Transparent
        Me.LCImpactDate.ForeColor = System.Drawing.Color.White
        Me.LCImpactDate.Name = "LCImpactDate"
        '
        'LCPlayer
        '
        resources.ApplyResources(Me.LCPlayer, "LCPlayer")
        Me.LCPlayer.BackColor = System.Drawing.Color.Transparent
        Me.LCPlayer.ForeColor = System.Drawing.Color.White
        Me.LCPlayer.Name = "LCPlayer"
        '
        'LCPlayerDate
        '
        resources.ApplyResources(Me.LCPlayerDate, "LCPlayerDate")
        Me.LCPlayerDate.BackColor = System.Drawing.Color.Transparent
        Me.LCPlayerDate.ForeColor = System.Drawing.Color.White
        Me.LCPlayerDate.Name = "LCPlayerDate"
        '
        'LCVideo
        '
        resources.ApplyResources(Me.LCVideo, "LCVideo")
        Me.LCVideo.BackColor = System.Drawing.Color.Transparent
        Me.LCVideo.ForeColor = System.Drawing.Color.White
        Me.LCVideo.Name = "LCVideo"
        '
        'LCVideoDate
        '
        resources.ApplyResources(Me.LCVideoDate, "LCVideoDate")
        Me.LCVideoDate.BackColor = System.Drawing.Color.Transparent
        Me.LCVideoDate.ForeColor = System.Drawing.Color.White
        Me.LCVideoDate.Name = "LCVideoDate"
        '
        'LCProfile
        '
        resources.ApplyResources(Me.LCProfile, "LCProfile")
        Me.LCProfile.BackColor = System.Drawing.Color.Transparent
        Me.LCProfile.ForeColor = System.Drawing.Color.White
        Me.LCProfile.Name = "LCProfile"
        '
        'LCProfileDate
        '
        resources.ApplyResources(Me.LCProfileDate, "LCProfileDate")
        Me.LCProfileDate.BackColor = System.Drawing.Color.Transparent
        Me.LCProfileDate.ForeColor = System.Drawing.Color.White
        Me.LCProfileDate.Name = "LCProfileDate"
        '
        'LCreports
        '
        resources.ApplyResources(Me.LCreports, "LCreports")
        Me.LCreports.BackColor = System.Drawing.Color.Transparent
        Me.LCreports.ForeColor = System.Drawing.Color.White
        Me.LCreports.Name = "LCreports"
        '
        'LCreportsDate
        '
        resources.ApplyResources(Me.LCreportsDate, "LCreportsDate")
        Me.LCreportsDate.BackColor = System.Drawing.Color.Transparent
        Me.LCreportsDate.ForeColor = System.Drawing.Color.White
        Me.LCreportsDate.Name = "LCreportsDate"
        '
        'frmHelpAbout
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHelpAbout"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents lVersion As System.Windows.Forms.Label
    Friend WithEvents ldate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lSerial As System.Windows.Forms.Label
    Friend WithEvents LCreports As System.Windows.Forms.Label
    Friend WithEvents LCreportsDate As System.Windows.Forms.Label
    Friend WithEvents LCProfile As System.Windows.Forms.Label
    Friend WithEvents LCProfileDate As System.Windows.Forms.Label
    Friend WithEvents LCVideo As System.Windows.Forms.Label
    Friend WithEvents LCVideoDate As System.Windows.Forms.Label
    Friend WithEvents LCPlayer As System.Windows.Forms.Label
    Friend WithEvents LCPlayerDate As System.Windows.Forms.Label
    Friend WithEvents LCImpact As System.Windows.Forms.Label
    Friend WithEvents LCImpactDate As System.Windows.Forms.Label
    Friend WithEvents LVectorData As System.Windows.Forms.Label
    Friend WithEvents LVectorDataDate As System.Windows.Forms.Label
    Friend WithEvents LVPCapture As System.Windows.Forms.Label
    Friend WithEvents LVPCaptureDate As System.Windows.Forms.Label
    Friend WithEvents LVPAnalysis As System.Windows.Forms.Label
    Friend WithEvents LVPAnalysisDate As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lFirmwareVersion As System.Windows.Forms.Label
    Friend WithEvents lReleaseNotes As System.Windows.Forms.LinkLabel
End Class
