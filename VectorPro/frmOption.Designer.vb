<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkShowWizardMsg = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbLang = New System.Windows.Forms.ComboBox()
        Me.chkIntro = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.radAlways = New System.Windows.Forms.RadioButton()
        Me.radManual = New System.Windows.Forms.RadioButton()
        Me.radNever = New System.Windows.Forms.RadioButton()
        Me.grpWeather = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butDefault = New System.Windows.Forms.Button()
        Me.txtWindir = New System.Windows.Forms.TextBox()
        Me.txtWind = New System.Windows.Forms.TextBox()
        Me.txtHum = New System.Windows.Forms.TextBox()
        Me.txtBar = New System.Windows.Forms.TextBox()
        Me.txtTemp = New System.Windows.Forms.TextBox()
        Me.txtAlt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.radMetric = New System.Windows.Forms.RadioButton()
        Me.radEnglish = New System.Windows.Forms.RadioButton()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOk = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpScore = New System.Windows.Forms.GroupBox()
        Me.radPTI = New System.Windows.Forms.RadioButton()
        Me.radVector = New System.Windows.Forms.RadioButton()
        Me.radNone = New System.Windows.Forms.RadioButton()
        Me.grpUnits = New System.Windows.Forms.GroupBox()
        Me.panSpeed = New System.Windows.Forms.Panel()
        Me.radFPS = New System.Windows.Forms.RadioButton()
        Me.radMPH = New System.Windows.Forms.RadioButton()
        Me.radKMH = New System.Windows.Forms.RadioButton()
        Me.radMS = New System.Windows.Forms.RadioButton()
        Me.radMeters = New System.Windows.Forms.RadioButton()
        Me.radFeet = New System.Windows.Forms.RadioButton()
        Me.radYards = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.radLeft = New System.Windows.Forms.RadioButton()
        Me.radRight = New System.Windows.Forms.RadioButton()
        Me.grpWizard = New System.Windows.Forms.GroupBox()
        Me.chkDisableTarget = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpWeather.SuspendLayout()
        Me.grpScore.SuspendLayout()
        Me.grpUnits.SuspendLayout()
        Me.panSpeed.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpWizard.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.BackgroundImage = My.Resources.JapaneseRes.Wallpaper
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.grpWizard)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.chkIntro)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.grpWeather)
        Me.Panel1.Controls.Add(Me.butCancel)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.grpScore)
        Me.Panel1.Controls.Add(Me.grpUnits)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'chkShowWizardMsg
        '
        Me.chkShowWizardMsg.BackColor = System.Drawing.Color.Transparent
        Me.chkShowWizardMsg.Checked = True
        Me.chkShowWizardMsg.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkShowWizardMsg, "chkShowWizardMsg")
        Me.chkShowWizardMsg.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkShowWizardMsg.Name = "chkShowWizardMsg"
        Me.chkShowWizardMsg.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbLang)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cmbLang
        '
        Me.cmbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLang.FormattingEnabled = True
        Me.cmbLang.Items.AddRange(New Object() {resources.GetString("cmbLang.Items")})
        resources.ApplyResources(Me.cmbLang, "cmbLang")
        Me.cmbLang.Name = "cmbLang"
        '
        'chkIntro
        '
        Me.chkIntro.BackColor = System.Drawing.Color.Transparent
        Me.chkIntro.Checked = True
        Me.chkIntro.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkIntro, "chkIntro")
        Me.chkIntro.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkIntro.Name = "chkIntro"
        Me.chkIntro.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.radAlways)
        Me.GroupBox4.Controls.Add(Me.radManual)
        Me.GroupBox4.Controls.Add(Me.radNever)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'radAlways
        '
        Me.radAlways.Checked = True
        resources.ApplyResources(Me.radAlways, "radAlways")
        Me.radAlways.Name = "radAlways"
        Me.radAlways.TabStop = True
        '
        'radManual
        '
        resources.ApplyResources(Me.radManual, "radManual")
        Me.radManual.Name = "radManual"
        '
        'radNever
        '
        resources.ApplyResources(Me.radNever, "radNever")
        Me.radNever.Name = "radNever"
        '
        'grpWeather
        '
        Me.grpWeather.BackColor = System.Drawing.Color.Transparent
        Me.grpWeather.Controls.Add(Me.Label6)
        Me.grpWeather.Controls.Add(Me.Label5)
        Me.grpWeather.Controls.Add(Me.Label4)
        Me.grpWeather.Controls.Add(Me.Label3)
        Me.grpWeather.Controls.Add(Me.Label2)
        Me.grpWeather.Controls.Add(Me.Label1)
        Me.grpWeather.Controls.Add(Me.butDefault)
        Me.grpWeather.Controls.Add(Me.txtWindir)
        Me.grpWeather.Controls.Add(Me.txtWind)
        Me.grpWeather.Controls.Add(Me.txtHum)
        Me.grpWeather.Controls.Add(Me.txtBar)
        Me.grpWeather.Controls.Add(Me.txtTemp)
        Me.grpWeather.Controls.Add(Me.txtAlt)
        Me.grpWeather.Controls.Add(Me.Label7)
        Me.grpWeather.Controls.Add(Me.radMetric)
        Me.grpWeather.Controls.Add(Me.radEnglish)
        resources.ApplyResources(Me.grpWeather, "grpWeather")
        Me.grpWeather.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpWeather.Name = "grpWeather"
        Me.grpWeather.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'butDefault
        '
        resources.ApplyResources(Me.butDefault, "butDefault")
        Me.butDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butDefault.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butDefault.Name = "butDefault"
        Me.butDefault.UseVisualStyleBackColor = False
        '
        'txtWindir
        '
        resources.ApplyResources(Me.txtWindir, "txtWindir")
        Me.txtWindir.Name = "txtWindir"
        '
        'txtWind
        '
        resources.ApplyResources(Me.txtWind, "txtWind")
        Me.txtWind.Name = "txtWind"
        '
        'txtHum
        '
        resources.ApplyResources(Me.txtHum, "txtHum")
        Me.txtHum.Name = "txtHum"
        '
        'txtBar
        '
        resources.ApplyResources(Me.txtBar, "txtBar")
        Me.txtBar.Name = "txtBar"
        '
        'txtTemp
        '
        resources.ApplyResources(Me.txtTemp, "txtTemp")
        Me.txtTemp.Name = "txtTemp"
        '
        'txtAlt
        '
        resources.ApplyResources(Me.txtAlt, "txtAlt")
        Me.txtAlt.Name = "txtAlt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'radMetric
        '
        resources.ApplyResources(Me.radMetric, "radMetric")
        Me.radMetric.Name = "radMetric"
        '
        'radEnglish
        '
        resources.ApplyResources(Me.radEnglish, "radEnglish")
        Me.radEnglish.Checked = True
        Me.radEnglish.Name = "radEnglish"
        Me.radEnglish.TabStop = True
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butCancel.Name = "butCancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'butOk
        '
        Me.butOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butOk, "butOk")
        Me.butOk.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butOk.Name = "butOk"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Name = "Label8"
        '
        'grpScore
        '
        Me.grpScore.BackColor = System.Drawing.Color.Transparent
        Me.grpScore.Controls.Add(Me.radPTI)
        Me.grpScore.Controls.Add(Me.radVector)
        Me.grpScore.Controls.Add(Me.radNone)
        resources.ApplyResources(Me.grpScore, "grpScore")
        Me.grpScore.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpScore.Name = "grpScore"
        Me.grpScore.TabStop = False
        '
        'radPTI
        '
        resources.ApplyResources(Me.radPTI, "radPTI")
        Me.radPTI.Name = "radPTI"
        '
        'radVector
        '
        Me.radVector.Checked = True
        resources.ApplyResources(Me.radVector, "radVector")
        Me.radVector.Name = "radVector"
        Me.radVector.TabStop = True
        '
        'radNone
        '
        resources.ApplyResources(Me.radNone, "radNone")
        Me.radNone.Name = "radNone"
        '
        'grpUnits
        '
        Me.grpUnits.BackColor = System.Drawing.Color.Transparent
        Me.grpUnits.Controls.Add(Me.panSpeed)
        Me.grpUnits.Controls.Add(Me.radMeters)
        Me.grpUnits.Controls.Add(Me.radFeet)
        Me.grpUnits.Controls.Add(Me.radYards)
        resources.ApplyResources(Me.grpUnits, "grpUnits")
        Me.grpUnits.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpUnits.Name = "grpUnits"
        Me.grpUnits.TabStop = False
        '
        'panSpeed
        '
        Me.panSpeed.Controls.Add(Me.radFPS)
        Me.panSpeed.Controls.Add(Me.radMPH)
        Me.panSpeed.Controls.Add(Me.radKMH)
        Me.panSpeed.Controls.Add(Me.radMS)
        resources.ApplyResources(Me.panSpeed, "panSpeed")
        Me.panSpeed.Name = "panSpeed"
        '
        'radFPS
        '
        resources.ApplyResources(Me.radFPS, "radFPS")
        Me.radFPS.Name = "radFPS"
        '
        'radMPH
        '
        Me.radMPH.Checked = True
        resources.ApplyResources(Me.radMPH, "radMPH")
        Me.radMPH.Name = "radMPH"
        Me.radMPH.TabStop = True
        '
        'radKMH
        '
        resources.ApplyResources(Me.radKMH, "radKMH")
        Me.radKMH.Name = "radKMH"
        '
        'radMS
        '
        resources.ApplyResources(Me.radMS, "radMS")
        Me.radMS.Name = "radMS"
        '
        'radMeters
        '
        resources.ApplyResources(Me.radMeters, "radMeters")
        Me.radMeters.Name = "radMeters"
        '
        'radFeet
        '
        resources.ApplyResources(Me.radFeet, "radFeet")
        Me.radFeet.Name = "radFeet"
        '
        'radYards
        '
        Me.radYards.Checked = True
        resources.ApplyResources(Me.radYards, "radYards")
        Me.radYards.Name = "radYards"
        Me.radYards.TabStop = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.radLeft)
        Me.GroupBox3.Controls.Add(Me.radRight)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'radLeft
        '
        resources.ApplyResources(Me.radLeft, "radLeft")
        Me.radLeft.Name = "radLeft"
        '
        'radRight
        '
        Me.radRight.Checked = True
        resources.ApplyResources(Me.radRight, "radRight")
        Me.radRight.Name = "radRight"
        Me.radRight.TabStop = True
        '
        'grpWizard
        '
        Me.grpWizard.BackColor = System.Drawing.Color.Transparent
        Me.grpWizard.Controls.Add(Me.chkDisableTarget)
        Me.grpWizard.Controls.Add(Me.chkShowWizardMsg)
        resources.ApplyResources(Me.grpWizard, "grpWizard")
        Me.grpWizard.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpWizard.Name = "grpWizard"
        Me.grpWizard.TabStop = False
        '
        'chkDisableTarget
        '
        Me.chkDisableTarget.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.chkDisableTarget, "chkDisableTarget")
        Me.chkDisableTarget.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkDisableTarget.Name = "chkDisableTarget"
        Me.chkDisableTarget.UseVisualStyleBackColor = False
        '
        'frmOption
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOption"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.grpWeather.ResumeLayout(False)
        Me.grpWeather.PerformLayout()
        Me.grpScore.ResumeLayout(False)
        Me.grpUnits.ResumeLayout(False)
        Me.panSpeed.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.grpWizard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkIntro As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents radAlways As System.Windows.Forms.RadioButton
    Friend WithEvents radManual As System.Windows.Forms.RadioButton
    Friend WithEvents radNever As System.Windows.Forms.RadioButton
    Friend WithEvents grpWeather As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butDefault As System.Windows.Forms.Button
    Friend WithEvents txtWindir As System.Windows.Forms.TextBox
    Friend WithEvents txtWind As System.Windows.Forms.TextBox
    Friend WithEvents txtHum As System.Windows.Forms.TextBox
    Friend WithEvents txtBar As System.Windows.Forms.TextBox
    Friend WithEvents txtTemp As System.Windows.Forms.TextBox
    Friend WithEvents txtAlt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents radMetric As System.Windows.Forms.RadioButton
    Friend WithEvents radEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grpScore As System.Windows.Forms.GroupBox
    Friend WithEvents radPTI As System.Windows.Forms.RadioButton
    Friend WithEvents radVector As System.Windows.Forms.RadioButton
    Friend WithEvents radNone As System.Windows.Forms.RadioButton
    Friend WithEvents grpUnits As System.Windows.Forms.GroupBox
    Friend WithEvents panSpeed As System.Windows.Forms.Panel
    Friend WithEvents radFPS As System.Windows.Forms.RadioButton
    Friend WithEvents radMPH As System.Windows.Forms.RadioButton
    Friend WithEvents radKMH As System.Windows.Forms.RadioButton
    Friend WithEvents radMS As System.Windows.Forms.RadioButton
    Friend WithEvents radMeters As System.Windows.Forms.RadioButton
    Friend WithEvents radFeet As System.Windows.Forms.RadioButton
    Friend WithEvents radYards As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents radLeft As System.Windows.Forms.RadioButton
    Friend WithEvents radRight As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLang As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowWizardMsg As System.Windows.Forms.CheckBox
    Friend WithEvents grpWizard As System.Windows.Forms.GroupBox
    Friend WithEvents chkDisableTarget As System.Windows.Forms.CheckBox
End Class
