Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grpCapSettings = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.PicPenSession = New System.Windows.Forms.PictureBox
        Me.lActivity = New System.Windows.Forms.Label
        Me.lSkill = New System.Windows.Forms.Label
        Me.cmbItemMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmbSkillMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.picNav = New System.Windows.Forms.PictureBox
        Me.lShotCnt = New System.Windows.Forms.Label
        Me.lShotMaxCnt = New System.Windows.Forms.Label
        Me.lscore = New System.Windows.Forms.Label
        Me.butSwish = New System.Windows.Forms.Button
        Me.picTitle = New System.Windows.Forms.PictureBox
        Me.lDecrCurrentShot = New System.Windows.Forms.Label
        Me.lincrCurrentShot = New System.Windows.Forms.Label
        Me.picOffLineDirectionAvg = New System.Windows.Forms.PictureBox
        Me.picOffLineDirection = New System.Windows.Forms.PictureBox
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.lShowSkill2 = New System.Windows.Forms.Label
        Me.litem = New System.Windows.Forms.Label
        Me.lTotalDistanceAvg = New System.Windows.Forms.Label
        Me.lCarryOfflineAvg = New System.Windows.Forms.Label
        Me.lCarryDistanceAvg = New System.Windows.Forms.Label
        Me.lCustName = New System.Windows.Forms.Label
        Me.lCarryOffline = New System.Windows.Forms.Label
        Me.lCarryDistance = New System.Windows.Forms.Label
        Me.lTotalDistance = New System.Windows.Forms.Label
        Me.lGetUser = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.panPicBall = New System.Windows.Forms.Panel
        Me.picBall = New System.Windows.Forms.PictureBox
        Me.picMagSmall = New System.Windows.Forms.PictureBox
        Me.lPicBallMsg = New System.Windows.Forms.Label
        Me.panEngine = New System.Windows.Forms.Panel
        Me.picMag = New System.Windows.Forms.PictureBox
        Me.picDelete = New System.Windows.Forms.PictureBox
        Me.ImageNavSm = New System.Windows.Forms.ImageList(Me.components)
        Me.imageCamera = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageFlag = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.imagePen = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imageArrow = New System.Windows.Forms.ImageList(Me.components)
        Me.imageNav = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panFitting = New System.Windows.Forms.Panel
        Me.panShotHistory = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.picTab = New System.Windows.Forms.PictureBox
        Me.grdShot = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdShotMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.delShot = New System.Windows.Forms.ToolStripMenuItem
        Me.picExcel = New System.Windows.Forms.PictureBox
        Me.panAnalysis = New System.Windows.Forms.Panel
        Me.picNavSm = New System.Windows.Forms.PictureBox
        Me.txtSideAngle = New System.Windows.Forms.TextBox
        Me.txtSideSpin = New System.Windows.Forms.TextBox
        Me.txtBackSpin = New System.Windows.Forms.TextBox
        Me.txtBallSpeed = New System.Windows.Forms.TextBox
        Me.txtLaunch = New System.Windows.Forms.TextBox
        Me.picLaunchLab = New System.Windows.Forms.Label
        Me.picSpin = New System.Windows.Forms.Label
        Me.panImpactFitting = New System.Windows.Forms.Panel
        Me.SAImpact1 = New cImpact.Impact
        Me.lOffline = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lCarry = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.llaunchAngle = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lspinRate = New System.Windows.Forms.Label
        Me.butAnalyze = New System.Windows.Forms.Button
        Me.lSpeed = New System.Windows.Forms.Label
        Me.cmbAnalysis = New System.Windows.Forms.ComboBox
        Me.lTotalDist = New System.Windows.Forms.Label
        Me.grdAnal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.picProfile = New System.Windows.Forms.Label
        Me.picClub = New System.Windows.Forms.Label
        Me.picShot = New System.Windows.Forms.Label
        Me.profileFitting = New cProfile.profile
        Me.panPractice = New System.Windows.Forms.Panel
        Me.butTBarVisible = New System.Windows.Forms.Button
        Me.butImage = New System.Windows.Forms.Button
        Me.butScr = New System.Windows.Forms.Button
        Me.cp = New cPractice.cPractice
        Me.lPracticeInfo = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.ProfileInstruction = New cProfile.profile
        Me.panImpact = New System.Windows.Forms.Panel
        Me.vImpact1 = New cImpact.Impact
        Me.Label14 = New System.Windows.Forms.Label
        Me.panVideo = New System.Windows.Forms.Panel
        Me.lvideoPic = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.CVideo = New cVideo.cVideo
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.trkPosition = New System.Windows.Forms.TrackBar
        Me.picHalfSpeed = New System.Windows.Forms.PictureBox
        Me.picDrawCircle = New System.Windows.Forms.PictureBox
        Me.picDrawLine = New System.Windows.Forms.PictureBox
        Me.picStepForward = New System.Windows.Forms.PictureBox
        Me.picStepBackward = New System.Windows.Forms.PictureBox
        Me.picStop = New System.Windows.Forms.PictureBox
        Me.picPlay = New System.Windows.Forms.PictureBox
        Me.picReplay = New System.Windows.Forms.PictureBox
        Me.picLive = New System.Windows.Forms.PictureBox
        Me.Player1 = New cPlayer.player
        Me.lStatus = New System.Windows.Forms.Label
        Me.ImageView = New System.Windows.Forms.ImageList(Me.components)
        Me.panMain = New System.Windows.Forms.Panel
        Me.panInstruction = New System.Windows.Forms.Panel
        Me.txtDescendingAngle = New System.Windows.Forms.TextBox
        Me.lmsgTerminated2 = New System.Windows.Forms.TextBox
        Me.butMin = New System.Windows.Forms.Button
        Me.loptions = New System.Windows.Forms.Label
        Me.ts = New System.Windows.Forms.ToolStrip
        Me.butCamera = New System.Windows.Forms.ToolStripButton
        Me.lvpConnected = New System.Windows.Forms.ToolStripLabel
        Me.butExit = New System.Windows.Forms.ToolStripButton
        Me.butReports = New System.Windows.Forms.ToolStripButton
        Me.butOptions = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuSetupWizard = New System.Windows.Forms.ToolStripMenuItem
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetMicrophoneSensitivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TriggerHigh = New System.Windows.Forms.ToolStripMenuItem
        Me.TriggerMedium = New System.Windows.Forms.ToolStripMenuItem
        Me.TriggerLow = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowAdvanceModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ApplicationConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateCompanyInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripDropDownButton
        Me.VectorProHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutVectorProToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.butReset = New System.Windows.Forms.ToolStripButton
        Me.panOptions = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.butCancelCamera = New System.Windows.Forms.Button
        Me.chkUsingVideo = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbPreRoll = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbClipLength = New System.Windows.Forms.ComboBox
        Me.butOkOptions = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.lSideSpinTxt = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lSideAngleTxt = New System.Windows.Forms.Label
        Me.lsideAngle = New System.Windows.Forms.TextBox
        Me.lSideSpin = New System.Windows.Forms.TextBox
        Me.lBackSpin = New System.Windows.Forms.TextBox
        Me.lLaunch = New System.Windows.Forms.TextBox
        Me.lClubSpeed = New System.Windows.Forms.Label
        Me.lBallSpeed = New System.Windows.Forms.Label
        Me.RImage2 = New System.Windows.Forms.RImage
        Me.RImage3 = New System.Windows.Forms.RImage
        Me.RImage4 = New System.Windows.Forms.RImage
        Me.RImage5 = New System.Windows.Forms.RImage
        Me.picAppNameEng = New System.Windows.Forms.PictureBox
        Me.RImage1 = New System.Windows.Forms.RImage
        Me.lmsgTerminatedJ = New System.Windows.Forms.Label
        Me.OpenDiag = New System.Windows.Forms.OpenFileDialog
        Me.TimerScr = New System.Windows.Forms.Timer(Me.components)
        Me.IntroBackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.TipStudent = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrVideoCapture = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2.SuspendLayout()
        Me.grpCapSettings.SuspendLayout()
        CType(Me.PicPenSession, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNav, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOffLineDirectionAvg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOffLineDirection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPicBall.SuspendLayout()
        CType(Me.picBall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMagSmall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panFitting.SuspendLayout()
        Me.panShotHistory.SuspendLayout()
        CType(Me.picTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdShot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grdShotMenu.SuspendLayout()
        CType(Me.picExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panAnalysis.SuspendLayout()
        CType(Me.picNavSm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panImpactFitting.SuspendLayout()
        CType(Me.grdAnal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPractice.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panImpact.SuspendLayout()
        Me.panVideo.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.trkPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHalfSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDrawCircle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDrawLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStepForward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStepBackward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMain.SuspendLayout()
        Me.panInstruction.SuspendLayout()
        Me.ts.SuspendLayout()
        Me.panOptions.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.RImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RImage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RImage4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RImage5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAppNameEng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.grpCapSettings)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.TipStudent.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'grpCapSettings
        '
        Me.grpCapSettings.AccessibleDescription = Nothing
        Me.grpCapSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.grpCapSettings, "grpCapSettings")
        Me.grpCapSettings.BackgroundImage = Nothing
        Me.grpCapSettings.Controls.Add(Me.Label1)
        Me.grpCapSettings.Controls.Add(Me.Label2)
        Me.grpCapSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCapSettings.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpCapSettings.Name = "grpCapSettings"
        Me.grpCapSettings.TabStop = False
        Me.TipStudent.SetToolTip(Me.grpCapSettings, resources.GetString("grpCapSettings.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = "Label1"
        Me.TipStudent.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        Me.TipStudent.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        Me.Label13.Tag = "1"
        Me.TipStudent.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'PicPenSession
        '
        Me.PicPenSession.AccessibleDescription = Nothing
        Me.PicPenSession.AccessibleName = Nothing
        resources.ApplyResources(Me.PicPenSession, "PicPenSession")
        Me.PicPenSession.BackColor = System.Drawing.Color.Transparent
        Me.PicPenSession.BackgroundImage = Nothing
        Me.PicPenSession.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicPenSession.Font = Nothing
        Me.PicPenSession.ImageLocation = Nothing
        Me.PicPenSession.Name = "PicPenSession"
        Me.PicPenSession.TabStop = False
        Me.TipStudent.SetToolTip(Me.PicPenSession, resources.GetString("PicPenSession.ToolTip"))
        '
        'lActivity
        '
        Me.lActivity.AccessibleDescription = Nothing
        Me.lActivity.AccessibleName = Nothing
        resources.ApplyResources(Me.lActivity, "lActivity")
        Me.lActivity.BackColor = System.Drawing.Color.Transparent
        Me.lActivity.ForeColor = System.Drawing.Color.White
        Me.lActivity.Name = "lActivity"
        Me.TipStudent.SetToolTip(Me.lActivity, resources.GetString("lActivity.ToolTip"))
        '
        'lSkill
        '
        Me.lSkill.AccessibleDescription = Nothing
        Me.lSkill.AccessibleName = Nothing
        resources.ApplyResources(Me.lSkill, "lSkill")
        Me.lSkill.BackColor = System.Drawing.Color.Transparent
        Me.lSkill.ForeColor = System.Drawing.Color.White
        Me.lSkill.Name = "lSkill"
        Me.lSkill.Tag = "loc 438, 26"
        Me.TipStudent.SetToolTip(Me.lSkill, resources.GetString("lSkill.ToolTip"))
        '
        'cmbItemMenu
        '
        Me.cmbItemMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem6, Me.MenuItem2})
        resources.ApplyResources(Me.cmbItemMenu, "cmbItemMenu")
        '
        'MenuItem1
        '
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        Me.MenuItem1.Index = 0
        '
        'MenuItem6
        '
        resources.ApplyResources(Me.MenuItem6, "MenuItem6")
        Me.MenuItem6.Index = 1
        '
        'MenuItem2
        '
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        Me.MenuItem2.Index = 2
        '
        'cmbSkillMenu
        '
        Me.cmbSkillMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem4})
        resources.ApplyResources(Me.cmbSkillMenu, "cmbSkillMenu")
        '
        'MenuItem3
        '
        resources.ApplyResources(Me.MenuItem3, "MenuItem3")
        Me.MenuItem3.Index = 0
        '
        'MenuItem4
        '
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        Me.MenuItem4.Index = 1
        '
        'picNav
        '
        Me.picNav.AccessibleDescription = Nothing
        Me.picNav.AccessibleName = Nothing
        resources.ApplyResources(Me.picNav, "picNav")
        Me.picNav.BackColor = System.Drawing.Color.Transparent
        Me.picNav.BackgroundImage = Nothing
        Me.picNav.Font = Nothing
        Me.picNav.ImageLocation = Nothing
        Me.picNav.Name = "picNav"
        Me.picNav.TabStop = False
        Me.TipStudent.SetToolTip(Me.picNav, resources.GetString("picNav.ToolTip"))
        '
        'lShotCnt
        '
        Me.lShotCnt.AccessibleDescription = Nothing
        Me.lShotCnt.AccessibleName = Nothing
        resources.ApplyResources(Me.lShotCnt, "lShotCnt")
        Me.lShotCnt.BackColor = System.Drawing.Color.Transparent
        Me.lShotCnt.ForeColor = System.Drawing.Color.Black
        Me.lShotCnt.Name = "lShotCnt"
        Me.lShotCnt.Tag = "419"
        Me.TipStudent.SetToolTip(Me.lShotCnt, resources.GetString("lShotCnt.ToolTip"))
        '
        'lShotMaxCnt
        '
        Me.lShotMaxCnt.AccessibleDescription = Nothing
        Me.lShotMaxCnt.AccessibleName = Nothing
        resources.ApplyResources(Me.lShotMaxCnt, "lShotMaxCnt")
        Me.lShotMaxCnt.BackColor = System.Drawing.Color.Transparent
        Me.lShotMaxCnt.ForeColor = System.Drawing.Color.Black
        Me.lShotMaxCnt.Name = "lShotMaxCnt"
        Me.lShotMaxCnt.Tag = "503"
        Me.TipStudent.SetToolTip(Me.lShotMaxCnt, resources.GetString("lShotMaxCnt.ToolTip"))
        '
        'lscore
        '
        Me.lscore.AccessibleDescription = Nothing
        Me.lscore.AccessibleName = Nothing
        resources.ApplyResources(Me.lscore, "lscore")
        Me.lscore.BackColor = System.Drawing.Color.Transparent
        Me.lscore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lscore.Name = "lscore"
        Me.TipStudent.SetToolTip(Me.lscore, resources.GetString("lscore.ToolTip"))
        '
        'butSwish
        '
        Me.butSwish.AccessibleDescription = Nothing
        Me.butSwish.AccessibleName = Nothing
        resources.ApplyResources(Me.butSwish, "butSwish")
        Me.butSwish.BackColor = System.Drawing.Color.Transparent
        Me.butSwish.BackgroundImage = Nothing
        Me.butSwish.Font = Nothing
        Me.butSwish.Name = "butSwish"
        Me.TipStudent.SetToolTip(Me.butSwish, resources.GetString("butSwish.ToolTip"))
        Me.butSwish.UseVisualStyleBackColor = False
        '
        'picTitle
        '
        Me.picTitle.AccessibleDescription = Nothing
        Me.picTitle.AccessibleName = Nothing
        resources.ApplyResources(Me.picTitle, "picTitle")
        Me.picTitle.BackColor = System.Drawing.Color.Transparent
        Me.picTitle.BackgroundImage = Nothing
        Me.picTitle.Font = Nothing
        Me.picTitle.ImageLocation = Nothing
        Me.picTitle.Name = "picTitle"
        Me.picTitle.TabStop = False
        Me.TipStudent.SetToolTip(Me.picTitle, resources.GetString("picTitle.ToolTip"))
        '
        'lDecrCurrentShot
        '
        Me.lDecrCurrentShot.AccessibleDescription = Nothing
        Me.lDecrCurrentShot.AccessibleName = Nothing
        resources.ApplyResources(Me.lDecrCurrentShot, "lDecrCurrentShot")
        Me.lDecrCurrentShot.BackColor = System.Drawing.Color.Transparent
        Me.lDecrCurrentShot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lDecrCurrentShot.ForeColor = System.Drawing.Color.Black
        Me.lDecrCurrentShot.Name = "lDecrCurrentShot"
        Me.TipStudent.SetToolTip(Me.lDecrCurrentShot, resources.GetString("lDecrCurrentShot.ToolTip"))
        '
        'lincrCurrentShot
        '
        Me.lincrCurrentShot.AccessibleDescription = Nothing
        Me.lincrCurrentShot.AccessibleName = Nothing
        resources.ApplyResources(Me.lincrCurrentShot, "lincrCurrentShot")
        Me.lincrCurrentShot.BackColor = System.Drawing.Color.Transparent
        Me.lincrCurrentShot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lincrCurrentShot.ForeColor = System.Drawing.Color.Black
        Me.lincrCurrentShot.Name = "lincrCurrentShot"
        Me.TipStudent.SetToolTip(Me.lincrCurrentShot, resources.GetString("lincrCurrentShot.ToolTip"))
        '
        'picOffLineDirectionAvg
        '
        Me.picOffLineDirectionAvg.AccessibleDescription = Nothing
        Me.picOffLineDirectionAvg.AccessibleName = Nothing
        resources.ApplyResources(Me.picOffLineDirectionAvg, "picOffLineDirectionAvg")
        Me.picOffLineDirectionAvg.BackColor = System.Drawing.Color.Transparent
        Me.picOffLineDirectionAvg.BackgroundImage = Nothing
        Me.picOffLineDirectionAvg.Font = Nothing
        Me.picOffLineDirectionAvg.ImageLocation = Nothing
        Me.picOffLineDirectionAvg.Name = "picOffLineDirectionAvg"
        Me.picOffLineDirectionAvg.TabStop = False
        Me.TipStudent.SetToolTip(Me.picOffLineDirectionAvg, resources.GetString("picOffLineDirectionAvg.ToolTip"))
        '
        'picOffLineDirection
        '
        Me.picOffLineDirection.AccessibleDescription = Nothing
        Me.picOffLineDirection.AccessibleName = Nothing
        resources.ApplyResources(Me.picOffLineDirection, "picOffLineDirection")
        Me.picOffLineDirection.BackColor = System.Drawing.Color.Transparent
        Me.picOffLineDirection.BackgroundImage = Nothing
        Me.picOffLineDirection.Font = Nothing
        Me.picOffLineDirection.ImageLocation = Nothing
        Me.picOffLineDirection.Name = "picOffLineDirection"
        Me.picOffLineDirection.TabStop = False
        Me.TipStudent.SetToolTip(Me.picOffLineDirection, resources.GetString("picOffLineDirection.ToolTip"))
        '
        'txtItem
        '
        Me.txtItem.AccessibleDescription = Nothing
        Me.txtItem.AccessibleName = Nothing
        resources.ApplyResources(Me.txtItem, "txtItem")
        Me.txtItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.txtItem.BackgroundImage = Nothing
        Me.txtItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItem.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Tag = "Size : 185, 16"
        Me.TipStudent.SetToolTip(Me.txtItem, resources.GetString("txtItem.ToolTip"))
        '
        'lShowSkill2
        '
        Me.lShowSkill2.AccessibleDescription = Nothing
        Me.lShowSkill2.AccessibleName = Nothing
        resources.ApplyResources(Me.lShowSkill2, "lShowSkill2")
        Me.lShowSkill2.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.lShowSkill2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lShowSkill2.Font = Nothing
        Me.lShowSkill2.Name = "lShowSkill2"
        Me.TipStudent.SetToolTip(Me.lShowSkill2, resources.GetString("lShowSkill2.ToolTip"))
        '
        'litem
        '
        Me.litem.AccessibleDescription = Nothing
        Me.litem.AccessibleName = Nothing
        resources.ApplyResources(Me.litem, "litem")
        Me.litem.BackColor = System.Drawing.Color.Transparent
        Me.litem.ForeColor = System.Drawing.Color.White
        Me.litem.Name = "litem"
        Me.TipStudent.SetToolTip(Me.litem, resources.GetString("litem.ToolTip"))
        '
        'lTotalDistanceAvg
        '
        Me.lTotalDistanceAvg.AccessibleDescription = Nothing
        Me.lTotalDistanceAvg.AccessibleName = Nothing
        resources.ApplyResources(Me.lTotalDistanceAvg, "lTotalDistanceAvg")
        Me.lTotalDistanceAvg.BackColor = System.Drawing.Color.Transparent
        Me.lTotalDistanceAvg.ForeColor = System.Drawing.Color.Black
        Me.lTotalDistanceAvg.Name = "lTotalDistanceAvg"
        Me.TipStudent.SetToolTip(Me.lTotalDistanceAvg, resources.GetString("lTotalDistanceAvg.ToolTip"))
        '
        'lCarryOfflineAvg
        '
        Me.lCarryOfflineAvg.AccessibleDescription = Nothing
        Me.lCarryOfflineAvg.AccessibleName = Nothing
        resources.ApplyResources(Me.lCarryOfflineAvg, "lCarryOfflineAvg")
        Me.lCarryOfflineAvg.BackColor = System.Drawing.Color.Transparent
        Me.lCarryOfflineAvg.ForeColor = System.Drawing.Color.Black
        Me.lCarryOfflineAvg.Name = "lCarryOfflineAvg"
        Me.TipStudent.SetToolTip(Me.lCarryOfflineAvg, resources.GetString("lCarryOfflineAvg.ToolTip"))
        '
        'lCarryDistanceAvg
        '
        Me.lCarryDistanceAvg.AccessibleDescription = Nothing
        Me.lCarryDistanceAvg.AccessibleName = Nothing
        resources.ApplyResources(Me.lCarryDistanceAvg, "lCarryDistanceAvg")
        Me.lCarryDistanceAvg.BackColor = System.Drawing.Color.Transparent
        Me.lCarryDistanceAvg.ForeColor = System.Drawing.Color.Black
        Me.lCarryDistanceAvg.Name = "lCarryDistanceAvg"
        Me.TipStudent.SetToolTip(Me.lCarryDistanceAvg, resources.GetString("lCarryDistanceAvg.ToolTip"))
        '
        'lCustName
        '
        Me.lCustName.AccessibleDescription = Nothing
        Me.lCustName.AccessibleName = Nothing
        resources.ApplyResources(Me.lCustName, "lCustName")
        Me.lCustName.AutoEllipsis = True
        Me.lCustName.BackColor = System.Drawing.Color.Transparent
        Me.lCustName.ForeColor = System.Drawing.Color.White
        Me.lCustName.Name = "lCustName"
        Me.TipStudent.SetToolTip(Me.lCustName, resources.GetString("lCustName.ToolTip"))
        '
        'lCarryOffline
        '
        Me.lCarryOffline.AccessibleDescription = Nothing
        Me.lCarryOffline.AccessibleName = Nothing
        resources.ApplyResources(Me.lCarryOffline, "lCarryOffline")
        Me.lCarryOffline.BackColor = System.Drawing.Color.Transparent
        Me.lCarryOffline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lCarryOffline.Name = "lCarryOffline"
        Me.TipStudent.SetToolTip(Me.lCarryOffline, resources.GetString("lCarryOffline.ToolTip"))
        '
        'lCarryDistance
        '
        Me.lCarryDistance.AccessibleDescription = Nothing
        Me.lCarryDistance.AccessibleName = Nothing
        resources.ApplyResources(Me.lCarryDistance, "lCarryDistance")
        Me.lCarryDistance.BackColor = System.Drawing.Color.Transparent
        Me.lCarryDistance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lCarryDistance.Name = "lCarryDistance"
        Me.TipStudent.SetToolTip(Me.lCarryDistance, resources.GetString("lCarryDistance.ToolTip"))
        '
        'lTotalDistance
        '
        Me.lTotalDistance.AccessibleDescription = Nothing
        Me.lTotalDistance.AccessibleName = Nothing
        resources.ApplyResources(Me.lTotalDistance, "lTotalDistance")
        Me.lTotalDistance.BackColor = System.Drawing.Color.Transparent
        Me.lTotalDistance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lTotalDistance.Name = "lTotalDistance"
        Me.TipStudent.SetToolTip(Me.lTotalDistance, resources.GetString("lTotalDistance.ToolTip"))
        '
        'lGetUser
        '
        Me.lGetUser.AccessibleDescription = Nothing
        Me.lGetUser.AccessibleName = Nothing
        resources.ApplyResources(Me.lGetUser, "lGetUser")
        Me.lGetUser.BackColor = System.Drawing.Color.Transparent
        Me.lGetUser.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lGetUser.Font = Nothing
        Me.lGetUser.Name = "lGetUser"
        Me.TipStudent.SetToolTip(Me.lGetUser, resources.GetString("lGetUser.ToolTip"))
        '
        'PictureBox4
        '
        Me.PictureBox4.AccessibleDescription = Nothing
        Me.PictureBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.BackgroundImage = Nothing
        Me.PictureBox4.Font = Nothing
        Me.PictureBox4.ImageLocation = Nothing
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        Me.TipStudent.SetToolTip(Me.PictureBox4, resources.GetString("PictureBox4.ToolTip"))
        '
        'PictureBox2
        '
        Me.PictureBox2.AccessibleDescription = Nothing
        Me.PictureBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = Nothing
        Me.PictureBox2.Font = Nothing
        Me.PictureBox2.ImageLocation = Nothing
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.TipStudent.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.TipStudent.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'panPicBall
        '
        Me.panPicBall.AccessibleDescription = Nothing
        Me.panPicBall.AccessibleName = Nothing
        resources.ApplyResources(Me.panPicBall, "panPicBall")
        Me.panPicBall.BackColor = System.Drawing.Color.Transparent
        Me.panPicBall.Controls.Add(Me.picBall)
        Me.panPicBall.Controls.Add(Me.picMagSmall)
        Me.panPicBall.Controls.Add(Me.lPicBallMsg)
        Me.panPicBall.Controls.Add(Me.panEngine)
        Me.panPicBall.Font = Nothing
        Me.panPicBall.Name = "panPicBall"
        Me.panPicBall.Tag = "Loc 857, 639  Size 160,120"
        Me.TipStudent.SetToolTip(Me.panPicBall, resources.GetString("panPicBall.ToolTip"))
        '
        'picBall
        '
        Me.picBall.AccessibleDescription = Nothing
        Me.picBall.AccessibleName = Nothing
        resources.ApplyResources(Me.picBall, "picBall")
        Me.picBall.BackColor = System.Drawing.Color.Black
        Me.picBall.BackgroundImage = Nothing
        Me.picBall.Font = Nothing
        Me.picBall.ImageLocation = Nothing
        Me.picBall.Name = "picBall"
        Me.picBall.TabStop = False
        Me.picBall.Tag = "loc 0,0 size 160,120"
        Me.TipStudent.SetToolTip(Me.picBall, resources.GetString("picBall.ToolTip"))
        '
        'picMagSmall
        '
        Me.picMagSmall.AccessibleDescription = Nothing
        Me.picMagSmall.AccessibleName = Nothing
        resources.ApplyResources(Me.picMagSmall, "picMagSmall")
        Me.picMagSmall.BackgroundImage = Nothing
        Me.picMagSmall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMagSmall.Font = Nothing
        Me.picMagSmall.ImageLocation = Nothing
        Me.picMagSmall.Name = "picMagSmall"
        Me.picMagSmall.TabStop = False
        Me.TipStudent.SetToolTip(Me.picMagSmall, resources.GetString("picMagSmall.ToolTip"))
        '
        'lPicBallMsg
        '
        Me.lPicBallMsg.AccessibleDescription = Nothing
        Me.lPicBallMsg.AccessibleName = Nothing
        resources.ApplyResources(Me.lPicBallMsg, "lPicBallMsg")
        Me.lPicBallMsg.BackColor = System.Drawing.Color.Transparent
        Me.lPicBallMsg.Font = Nothing
        Me.lPicBallMsg.Name = "lPicBallMsg"
        Me.TipStudent.SetToolTip(Me.lPicBallMsg, resources.GetString("lPicBallMsg.ToolTip"))
        '
        'panEngine
        '
        Me.panEngine.AccessibleDescription = Nothing
        Me.panEngine.AccessibleName = Nothing
        resources.ApplyResources(Me.panEngine, "panEngine")
        Me.panEngine.BackgroundImage = Nothing
        Me.panEngine.Font = Nothing
        Me.panEngine.Name = "panEngine"
        Me.panEngine.Tag = "630, 482"
        Me.TipStudent.SetToolTip(Me.panEngine, resources.GetString("panEngine.ToolTip"))
        '
        'picMag
        '
        Me.picMag.AccessibleDescription = Nothing
        Me.picMag.AccessibleName = Nothing
        resources.ApplyResources(Me.picMag, "picMag")
        Me.picMag.BackColor = System.Drawing.Color.Transparent
        Me.picMag.BackgroundImage = Nothing
        Me.picMag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMag.Font = Nothing
        Me.picMag.ImageLocation = Nothing
        Me.picMag.Name = "picMag"
        Me.picMag.TabStop = False
        Me.TipStudent.SetToolTip(Me.picMag, resources.GetString("picMag.ToolTip"))
        '
        'picDelete
        '
        Me.picDelete.AccessibleDescription = Nothing
        Me.picDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.picDelete, "picDelete")
        Me.picDelete.BackColor = System.Drawing.Color.Transparent
        Me.picDelete.BackgroundImage = Nothing
        Me.picDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDelete.Font = Nothing
        Me.picDelete.ImageLocation = Nothing
        Me.picDelete.Name = "picDelete"
        Me.picDelete.TabStop = False
        Me.TipStudent.SetToolTip(Me.picDelete, resources.GetString("picDelete.ToolTip"))
        '
        'ImageNavSm
        '
        Me.ImageNavSm.ImageStream = CType(resources.GetObject("ImageNavSm.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageNavSm.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageNavSm.Images.SetKeyName(0, "")
        Me.ImageNavSm.Images.SetKeyName(1, "")
        Me.ImageNavSm.Images.SetKeyName(2, "")
        Me.ImageNavSm.Images.SetKeyName(3, "")
        Me.ImageNavSm.Images.SetKeyName(4, "")
        '
        'imageCamera
        '
        Me.imageCamera.ImageStream = CType(resources.GetObject("imageCamera.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageCamera.TransparentColor = System.Drawing.Color.Transparent
        Me.imageCamera.Images.SetKeyName(0, "")
        Me.imageCamera.Images.SetKeyName(1, "")
        '
        'ImageFlag
        '
        Me.ImageFlag.ImageStream = CType(resources.GetObject("ImageFlag.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageFlag.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageFlag.Images.SetKeyName(0, "")
        '
        'ImageButtons
        '
        Me.ImageButtons.ImageStream = CType(resources.GetObject("ImageButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageButtons.Images.SetKeyName(0, "")
        Me.ImageButtons.Images.SetKeyName(1, "")
        Me.ImageButtons.Images.SetKeyName(2, "")
        Me.ImageButtons.Images.SetKeyName(3, "")
        Me.ImageButtons.Images.SetKeyName(4, "")
        Me.ImageButtons.Images.SetKeyName(5, "")
        Me.ImageButtons.Images.SetKeyName(6, "")
        Me.ImageButtons.Images.SetKeyName(7, "")
        Me.ImageButtons.Images.SetKeyName(8, "")
        Me.ImageButtons.Images.SetKeyName(9, "")
        Me.ImageButtons.Images.SetKeyName(10, "")
        Me.ImageButtons.Images.SetKeyName(11, "")
        Me.ImageButtons.Images.SetKeyName(12, "")
        Me.ImageButtons.Images.SetKeyName(13, "")
        Me.ImageButtons.Images.SetKeyName(14, "")
        Me.ImageButtons.Images.SetKeyName(15, "")
        Me.ImageButtons.Images.SetKeyName(16, "")
        Me.ImageButtons.Images.SetKeyName(17, "")
        Me.ImageButtons.Images.SetKeyName(18, "")
        Me.ImageButtons.Images.SetKeyName(19, "")
        Me.ImageButtons.Images.SetKeyName(20, "")
        Me.ImageButtons.Images.SetKeyName(21, "")
        Me.ImageButtons.Images.SetKeyName(22, "")
        Me.ImageButtons.Images.SetKeyName(23, "")
        Me.ImageButtons.Images.SetKeyName(24, "")
        Me.ImageButtons.Images.SetKeyName(25, "")
        Me.ImageButtons.Images.SetKeyName(26, "")
        '
        'imagePen
        '
        Me.imagePen.ImageStream = CType(resources.GetObject("imagePen.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imagePen.TransparentColor = System.Drawing.Color.Transparent
        Me.imagePen.Images.SetKeyName(0, "")
        Me.imagePen.Images.SetKeyName(1, "")
        Me.imagePen.Images.SetKeyName(2, "")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'imageArrow
        '
        Me.imageArrow.ImageStream = CType(resources.GetObject("imageArrow.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageArrow.TransparentColor = System.Drawing.Color.Transparent
        Me.imageArrow.Images.SetKeyName(0, "")
        Me.imageArrow.Images.SetKeyName(1, "")
        '
        'imageNav
        '
        Me.imageNav.ImageStream = CType(resources.GetObject("imageNav.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageNav.TransparentColor = System.Drawing.Color.Transparent
        Me.imageNav.Images.SetKeyName(0, "")
        Me.imageNav.Images.SetKeyName(1, "")
        Me.imageNav.Images.SetKeyName(2, "")
        Me.imageNav.Images.SetKeyName(3, "")
        Me.imageNav.Images.SetKeyName(4, "")
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'panFitting
        '
        Me.panFitting.AccessibleDescription = Nothing
        Me.panFitting.AccessibleName = Nothing
        resources.ApplyResources(Me.panFitting, "panFitting")
        Me.panFitting.BackColor = System.Drawing.Color.Transparent
        Me.panFitting.BackgroundImage = Nothing
        Me.panFitting.Controls.Add(Me.panShotHistory)
        Me.panFitting.Controls.Add(Me.panAnalysis)
        Me.panFitting.Font = Nothing
        Me.panFitting.Name = "panFitting"
        Me.panFitting.Tag = "loc 27, 146  size 771, 523"
        Me.TipStudent.SetToolTip(Me.panFitting, resources.GetString("panFitting.ToolTip"))
        '
        'panShotHistory
        '
        Me.panShotHistory.AccessibleDescription = Nothing
        Me.panShotHistory.AccessibleName = Nothing
        resources.ApplyResources(Me.panShotHistory, "panShotHistory")
        Me.panShotHistory.Controls.Add(Me.Label26)
        Me.panShotHistory.Controls.Add(Me.picTab)
        Me.panShotHistory.Controls.Add(Me.grdShot)
        Me.panShotHistory.Controls.Add(Me.picExcel)
        Me.panShotHistory.Font = Nothing
        Me.panShotHistory.Name = "panShotHistory"
        Me.TipStudent.SetToolTip(Me.panShotHistory, resources.GetString("panShotHistory.ToolTip"))
        '
        'Label26
        '
        Me.Label26.AccessibleDescription = Nothing
        Me.Label26.AccessibleName = Nothing
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Name = "Label26"
        Me.TipStudent.SetToolTip(Me.Label26, resources.GetString("Label26.ToolTip"))
        '
        'picTab
        '
        Me.picTab.AccessibleDescription = Nothing
        Me.picTab.AccessibleName = Nothing
        resources.ApplyResources(Me.picTab, "picTab")
        Me.picTab.BackgroundImage = Nothing
        Me.picTab.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTab.Font = Nothing
        Me.picTab.ImageLocation = Nothing
        Me.picTab.Name = "picTab"
        Me.picTab.TabStop = False
        Me.TipStudent.SetToolTip(Me.picTab, resources.GetString("picTab.ToolTip"))
        '
        'grdShot
        '
        Me.grdShot.AccessibleDescription = Nothing
        Me.grdShot.AccessibleName = Nothing
        resources.ApplyResources(Me.grdShot, "grdShot")
        Me.grdShot.BackColor = System.Drawing.Color.White
        Me.grdShot.BackgroundImage = Nothing
        Me.grdShot.ContextMenuStrip = Me.grdShotMenu
        Me.grdShot.Name = "grdShot"
        Me.grdShot.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdShot.ShowSort = False
        Me.grdShot.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("grdShot.Styles"))
        Me.TipStudent.SetToolTip(Me.grdShot, resources.GetString("grdShot.ToolTip"))
        Me.grdShot.Tree.Column = 1
        '
        'grdShotMenu
        '
        Me.grdShotMenu.AccessibleDescription = Nothing
        Me.grdShotMenu.AccessibleName = Nothing
        resources.ApplyResources(Me.grdShotMenu, "grdShotMenu")
        Me.grdShotMenu.BackgroundImage = Nothing
        Me.grdShotMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.delShot})
        Me.grdShotMenu.Name = "grdShotMenu"
        Me.TipStudent.SetToolTip(Me.grdShotMenu, resources.GetString("grdShotMenu.ToolTip"))
        '
        'delShot
        '
        Me.delShot.AccessibleDescription = Nothing
        Me.delShot.AccessibleName = Nothing
        resources.ApplyResources(Me.delShot, "delShot")
        Me.delShot.BackgroundImage = Nothing
        Me.delShot.Name = "delShot"
        Me.delShot.ShortcutKeyDisplayString = Nothing
        '
        'picExcel
        '
        Me.picExcel.AccessibleDescription = Nothing
        Me.picExcel.AccessibleName = Nothing
        resources.ApplyResources(Me.picExcel, "picExcel")
        Me.picExcel.BackgroundImage = Nothing
        Me.picExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picExcel.Font = Nothing
        Me.picExcel.ImageLocation = Nothing
        Me.picExcel.Name = "picExcel"
        Me.picExcel.TabStop = False
        Me.TipStudent.SetToolTip(Me.picExcel, resources.GetString("picExcel.ToolTip"))
        '
        'panAnalysis
        '
        Me.panAnalysis.AccessibleDescription = Nothing
        Me.panAnalysis.AccessibleName = Nothing
        resources.ApplyResources(Me.panAnalysis, "panAnalysis")
        Me.panAnalysis.BackColor = System.Drawing.Color.Transparent
        Me.panAnalysis.Controls.Add(Me.picNavSm)
        Me.panAnalysis.Controls.Add(Me.txtSideAngle)
        Me.panAnalysis.Controls.Add(Me.txtSideSpin)
        Me.panAnalysis.Controls.Add(Me.txtBackSpin)
        Me.panAnalysis.Controls.Add(Me.txtBallSpeed)
        Me.panAnalysis.Controls.Add(Me.txtLaunch)
        Me.panAnalysis.Controls.Add(Me.picLaunchLab)
        Me.panAnalysis.Controls.Add(Me.picSpin)
        Me.panAnalysis.Controls.Add(Me.panImpactFitting)
        Me.panAnalysis.Controls.Add(Me.lOffline)
        Me.panAnalysis.Controls.Add(Me.Label11)
        Me.panAnalysis.Controls.Add(Me.lCarry)
        Me.panAnalysis.Controls.Add(Me.Label19)
        Me.panAnalysis.Controls.Add(Me.Label10)
        Me.panAnalysis.Controls.Add(Me.Label20)
        Me.panAnalysis.Controls.Add(Me.llaunchAngle)
        Me.panAnalysis.Controls.Add(Me.Label21)
        Me.panAnalysis.Controls.Add(Me.lspinRate)
        Me.panAnalysis.Controls.Add(Me.butAnalyze)
        Me.panAnalysis.Controls.Add(Me.lSpeed)
        Me.panAnalysis.Controls.Add(Me.cmbAnalysis)
        Me.panAnalysis.Controls.Add(Me.lTotalDist)
        Me.panAnalysis.Controls.Add(Me.grdAnal)
        Me.panAnalysis.Controls.Add(Me.picProfile)
        Me.panAnalysis.Controls.Add(Me.picClub)
        Me.panAnalysis.Controls.Add(Me.picShot)
        Me.panAnalysis.Controls.Add(Me.profileFitting)
        Me.panAnalysis.Font = Nothing
        Me.panAnalysis.Name = "panAnalysis"
        Me.TipStudent.SetToolTip(Me.panAnalysis, resources.GetString("panAnalysis.ToolTip"))
        '
        'picNavSm
        '
        Me.picNavSm.AccessibleDescription = Nothing
        Me.picNavSm.AccessibleName = Nothing
        resources.ApplyResources(Me.picNavSm, "picNavSm")
        Me.picNavSm.BackColor = System.Drawing.Color.Transparent
        Me.picNavSm.BackgroundImage = Nothing
        Me.picNavSm.Font = Nothing
        Me.picNavSm.ImageLocation = Nothing
        Me.picNavSm.Name = "picNavSm"
        Me.picNavSm.TabStop = False
        Me.TipStudent.SetToolTip(Me.picNavSm, resources.GetString("picNavSm.ToolTip"))
        '
        'txtSideAngle
        '
        Me.txtSideAngle.AccessibleDescription = Nothing
        Me.txtSideAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSideAngle, "txtSideAngle")
        Me.txtSideAngle.BackgroundImage = Nothing
        Me.txtSideAngle.Font = Nothing
        Me.txtSideAngle.Name = "txtSideAngle"
        Me.TipStudent.SetToolTip(Me.txtSideAngle, resources.GetString("txtSideAngle.ToolTip"))
        '
        'txtSideSpin
        '
        Me.txtSideSpin.AccessibleDescription = Nothing
        Me.txtSideSpin.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSideSpin, "txtSideSpin")
        Me.txtSideSpin.BackgroundImage = Nothing
        Me.txtSideSpin.Font = Nothing
        Me.txtSideSpin.Name = "txtSideSpin"
        Me.TipStudent.SetToolTip(Me.txtSideSpin, resources.GetString("txtSideSpin.ToolTip"))
        '
        'txtBackSpin
        '
        Me.txtBackSpin.AccessibleDescription = Nothing
        Me.txtBackSpin.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBackSpin, "txtBackSpin")
        Me.txtBackSpin.BackgroundImage = Nothing
        Me.txtBackSpin.Font = Nothing
        Me.txtBackSpin.Name = "txtBackSpin"
        Me.TipStudent.SetToolTip(Me.txtBackSpin, resources.GetString("txtBackSpin.ToolTip"))
        '
        'txtBallSpeed
        '
        Me.txtBallSpeed.AccessibleDescription = Nothing
        Me.txtBallSpeed.AccessibleName = Nothing
        resources.ApplyResources(Me.txtBallSpeed, "txtBallSpeed")
        Me.txtBallSpeed.BackgroundImage = Nothing
        Me.txtBallSpeed.Font = Nothing
        Me.txtBallSpeed.Name = "txtBallSpeed"
        Me.TipStudent.SetToolTip(Me.txtBallSpeed, resources.GetString("txtBallSpeed.ToolTip"))
        '
        'txtLaunch
        '
        Me.txtLaunch.AccessibleDescription = Nothing
        Me.txtLaunch.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLaunch, "txtLaunch")
        Me.txtLaunch.BackgroundImage = Nothing
        Me.txtLaunch.Font = Nothing
        Me.txtLaunch.Name = "txtLaunch"
        Me.TipStudent.SetToolTip(Me.txtLaunch, resources.GetString("txtLaunch.ToolTip"))
        '
        'picLaunchLab
        '
        Me.picLaunchLab.AccessibleDescription = Nothing
        Me.picLaunchLab.AccessibleName = Nothing
        resources.ApplyResources(Me.picLaunchLab, "picLaunchLab")
        Me.picLaunchLab.BackColor = System.Drawing.Color.Transparent
        Me.picLaunchLab.Name = "picLaunchLab"
        Me.TipStudent.SetToolTip(Me.picLaunchLab, resources.GetString("picLaunchLab.ToolTip"))
        '
        'picSpin
        '
        Me.picSpin.AccessibleDescription = Nothing
        Me.picSpin.AccessibleName = Nothing
        resources.ApplyResources(Me.picSpin, "picSpin")
        Me.picSpin.BackColor = System.Drawing.Color.Transparent
        Me.picSpin.Name = "picSpin"
        Me.TipStudent.SetToolTip(Me.picSpin, resources.GetString("picSpin.ToolTip"))
        '
        'panImpactFitting
        '
        Me.panImpactFitting.AccessibleDescription = Nothing
        Me.panImpactFitting.AccessibleName = Nothing
        resources.ApplyResources(Me.panImpactFitting, "panImpactFitting")
        Me.panImpactFitting.BackColor = System.Drawing.Color.LightGray
        Me.panImpactFitting.BackgroundImage = Nothing
        Me.panImpactFitting.Controls.Add(Me.SAImpact1)
        Me.panImpactFitting.Font = Nothing
        Me.panImpactFitting.Name = "panImpactFitting"
        Me.TipStudent.SetToolTip(Me.panImpactFitting, resources.GetString("panImpactFitting.ToolTip"))
        '
        'SAImpact1
        '
        Me.SAImpact1.AccessibleDescription = Nothing
        Me.SAImpact1.AccessibleName = Nothing
        resources.ApplyResources(Me.SAImpact1, "SAImpact1")
        Me.SAImpact1.AttackAngle = ""
        Me.SAImpact1.BackgroundImage = Nothing
        Me.SAImpact1.BallPath = ""
        Me.SAImpact1.ClubFaceAngle = ""
        Me.SAImpact1.ClubPath = ""
        Me.SAImpact1.Effective_LaunchAngle = ""
        Me.SAImpact1.Font = Nothing
        Me.SAImpact1.LaunchAngle = ""
        Me.SAImpact1.Name = "SAImpact1"
        Me.SAImpact1.Show_Data = cImpact.Impact.ShowData.NumbersAndText
        Me.SAImpact1.Show_Japanese = False
        Me.SAImpact1.ShowText = False
        Me.SAImpact1.SizeMode = 0
        Me.TipStudent.SetToolTip(Me.SAImpact1, resources.GetString("SAImpact1.ToolTip"))
        Me.SAImpact1.UseDriverImage = True
        '
        'lOffline
        '
        Me.lOffline.AccessibleDescription = Nothing
        Me.lOffline.AccessibleName = Nothing
        resources.ApplyResources(Me.lOffline, "lOffline")
        Me.lOffline.Font = Nothing
        Me.lOffline.Name = "lOffline"
        Me.TipStudent.SetToolTip(Me.lOffline, resources.GetString("lOffline.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.TipStudent.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'lCarry
        '
        Me.lCarry.AccessibleDescription = Nothing
        Me.lCarry.AccessibleName = Nothing
        resources.ApplyResources(Me.lCarry, "lCarry")
        Me.lCarry.Font = Nothing
        Me.lCarry.Name = "lCarry"
        Me.TipStudent.SetToolTip(Me.lCarry, resources.GetString("lCarry.ToolTip"))
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        Me.TipStudent.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.TipStudent.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = Nothing
        Me.Label20.AccessibleName = Nothing
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        Me.TipStudent.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'llaunchAngle
        '
        Me.llaunchAngle.AccessibleDescription = Nothing
        Me.llaunchAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.llaunchAngle, "llaunchAngle")
        Me.llaunchAngle.Name = "llaunchAngle"
        Me.TipStudent.SetToolTip(Me.llaunchAngle, resources.GetString("llaunchAngle.ToolTip"))
        '
        'Label21
        '
        Me.Label21.AccessibleDescription = Nothing
        Me.Label21.AccessibleName = Nothing
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        Me.TipStudent.SetToolTip(Me.Label21, resources.GetString("Label21.ToolTip"))
        '
        'lspinRate
        '
        Me.lspinRate.AccessibleDescription = Nothing
        Me.lspinRate.AccessibleName = Nothing
        resources.ApplyResources(Me.lspinRate, "lspinRate")
        Me.lspinRate.Name = "lspinRate"
        Me.TipStudent.SetToolTip(Me.lspinRate, resources.GetString("lspinRate.ToolTip"))
        '
        'butAnalyze
        '
        Me.butAnalyze.AccessibleDescription = Nothing
        Me.butAnalyze.AccessibleName = Nothing
        resources.ApplyResources(Me.butAnalyze, "butAnalyze")
        Me.butAnalyze.BackColor = System.Drawing.Color.Transparent
        Me.butAnalyze.BackgroundImage = Nothing
        Me.butAnalyze.Name = "butAnalyze"
        Me.TipStudent.SetToolTip(Me.butAnalyze, resources.GetString("butAnalyze.ToolTip"))
        Me.butAnalyze.UseVisualStyleBackColor = False
        '
        'lSpeed
        '
        Me.lSpeed.AccessibleDescription = Nothing
        Me.lSpeed.AccessibleName = Nothing
        resources.ApplyResources(Me.lSpeed, "lSpeed")
        Me.lSpeed.Name = "lSpeed"
        Me.TipStudent.SetToolTip(Me.lSpeed, resources.GetString("lSpeed.ToolTip"))
        '
        'cmbAnalysis
        '
        Me.cmbAnalysis.AccessibleDescription = Nothing
        Me.cmbAnalysis.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbAnalysis, "cmbAnalysis")
        Me.cmbAnalysis.BackgroundImage = Nothing
        Me.cmbAnalysis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnalysis.Items.AddRange(New Object() {resources.GetString("cmbAnalysis.Items"), resources.GetString("cmbAnalysis.Items1"), resources.GetString("cmbAnalysis.Items2")})
        Me.cmbAnalysis.Name = "cmbAnalysis"
        Me.TipStudent.SetToolTip(Me.cmbAnalysis, resources.GetString("cmbAnalysis.ToolTip"))
        '
        'lTotalDist
        '
        Me.lTotalDist.AccessibleDescription = Nothing
        Me.lTotalDist.AccessibleName = Nothing
        resources.ApplyResources(Me.lTotalDist, "lTotalDist")
        Me.lTotalDist.Font = Nothing
        Me.lTotalDist.Name = "lTotalDist"
        Me.TipStudent.SetToolTip(Me.lTotalDist, resources.GetString("lTotalDist.ToolTip"))
        '
        'grdAnal
        '
        Me.grdAnal.AccessibleDescription = Nothing
        Me.grdAnal.AccessibleName = Nothing
        Me.grdAnal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdAnal.AllowEditing = False
        Me.grdAnal.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdAnal.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.grdAnal, "grdAnal")
        Me.grdAnal.BackgroundImage = Nothing
        Me.grdAnal.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdAnal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdAnal.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.grdAnal.Name = "grdAnal"
        Me.grdAnal.Rows.Count = 16
        Me.grdAnal.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdAnal.ShowSort = False
        Me.grdAnal.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("grdAnal.Styles"))
        Me.TipStudent.SetToolTip(Me.grdAnal, resources.GetString("grdAnal.ToolTip"))
        '
        'picProfile
        '
        Me.picProfile.AccessibleDescription = Nothing
        Me.picProfile.AccessibleName = Nothing
        resources.ApplyResources(Me.picProfile, "picProfile")
        Me.picProfile.BackColor = System.Drawing.Color.Transparent
        Me.picProfile.Name = "picProfile"
        Me.TipStudent.SetToolTip(Me.picProfile, resources.GetString("picProfile.ToolTip"))
        '
        'picClub
        '
        Me.picClub.AccessibleDescription = Nothing
        Me.picClub.AccessibleName = Nothing
        resources.ApplyResources(Me.picClub, "picClub")
        Me.picClub.BackColor = System.Drawing.Color.Transparent
        Me.picClub.Name = "picClub"
        Me.TipStudent.SetToolTip(Me.picClub, resources.GetString("picClub.ToolTip"))
        '
        'picShot
        '
        Me.picShot.AccessibleDescription = Nothing
        Me.picShot.AccessibleName = Nothing
        resources.ApplyResources(Me.picShot, "picShot")
        Me.picShot.BackColor = System.Drawing.Color.Transparent
        Me.picShot.Name = "picShot"
        Me.TipStudent.SetToolTip(Me.picShot, resources.GetString("picShot.ToolTip"))
        '
        'profileFitting
        '
        Me.profileFitting.AccessibleDescription = Nothing
        Me.profileFitting.AccessibleName = Nothing
        Me.profileFitting.AdjTopViewHeight = 0
        Me.profileFitting.AdjustDistance = 0.62
        Me.profileFitting.AdjustHeight = 0.55
        resources.ApplyResources(Me.profileFitting, "profileFitting")
        Me.profileFitting.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.profileFitting.BackgroundImage = Nothing
        Me.profileFitting.Font = Nothing
        Me.profileFitting.Name = "profileFitting"
        Me.profileFitting.Right_Hand = True
        Me.profileFitting.Tag = "size 608, 316"
        Me.TipStudent.SetToolTip(Me.profileFitting, resources.GetString("profileFitting.ToolTip"))
        '
        'panPractice
        '
        Me.panPractice.AccessibleDescription = Nothing
        Me.panPractice.AccessibleName = Nothing
        resources.ApplyResources(Me.panPractice, "panPractice")
        Me.panPractice.BackColor = System.Drawing.Color.Transparent
        Me.panPractice.Controls.Add(Me.butTBarVisible)
        Me.panPractice.Controls.Add(Me.butImage)
        Me.panPractice.Controls.Add(Me.butScr)
        Me.panPractice.Controls.Add(Me.cp)
        Me.panPractice.Font = Nothing
        Me.panPractice.Name = "panPractice"
        Me.panPractice.Tag = "loc 27, 148  size 758, 522"
        Me.TipStudent.SetToolTip(Me.panPractice, resources.GetString("panPractice.ToolTip"))
        '
        'butTBarVisible
        '
        Me.butTBarVisible.AccessibleDescription = Nothing
        Me.butTBarVisible.AccessibleName = Nothing
        resources.ApplyResources(Me.butTBarVisible, "butTBarVisible")
        Me.butTBarVisible.BackColor = System.Drawing.Color.ForestGreen
        Me.butTBarVisible.BackgroundImage = Nothing
        Me.butTBarVisible.ForeColor = System.Drawing.Color.White
        Me.butTBarVisible.Name = "butTBarVisible"
        Me.TipStudent.SetToolTip(Me.butTBarVisible, resources.GetString("butTBarVisible.ToolTip"))
        Me.butTBarVisible.UseVisualStyleBackColor = False
        '
        'butImage
        '
        Me.butImage.AccessibleDescription = Nothing
        Me.butImage.AccessibleName = Nothing
        resources.ApplyResources(Me.butImage, "butImage")
        Me.butImage.Font = Nothing
        Me.butImage.ForeColor = System.Drawing.Color.White
        Me.butImage.Name = "butImage"
        Me.TipStudent.SetToolTip(Me.butImage, resources.GetString("butImage.ToolTip"))
        Me.butImage.UseVisualStyleBackColor = True
        '
        'butScr
        '
        Me.butScr.AccessibleDescription = Nothing
        Me.butScr.AccessibleName = Nothing
        resources.ApplyResources(Me.butScr, "butScr")
        Me.butScr.BackColor = System.Drawing.Color.Red
        Me.butScr.BackgroundImage = Nothing
        Me.butScr.ForeColor = System.Drawing.Color.White
        Me.butScr.Name = "butScr"
        Me.TipStudent.SetToolTip(Me.butScr, resources.GetString("butScr.ToolTip"))
        Me.butScr.UseVisualStyleBackColor = False
        '
        'cp
        '
        Me.cp.AccessibleDescription = Nothing
        Me.cp.AccessibleName = Nothing
        resources.ApplyResources(Me.cp, "cp")
        Me.cp.BackgroundImage = Nothing
        Me.cp.CodecPath = Nothing
        Me.cp.Current_Monitor = 1
        Me.cp.dist_Unit = ""
        Me.cp.FairWayImage = ""
        Me.cp.FlagPos_X = 0
        Me.cp.FlagPos_Y = 0
        Me.cp.Font = Nothing
        Me.cp.Name = "cp"
        Me.cp.PracticeInfo_Visible = True
        Me.cp.PracticeRangeTitle = "practice range"
        Me.cp.PraticeImagePathFileName = Nothing
        Me.cp.PraticeImagePathFileNameBase = Nothing
        Me.cp.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
        Me.cp.speed_Unit = ""
        Me.cp.StartupPath = ""
        Me.cp.Title_Location_Left = 532
        Me.cp.Title_Location_Top = 10
        Me.TipStudent.SetToolTip(Me.cp, resources.GetString("cp.ToolTip"))
        Me.cp.TrackBarVisible = False
        Me.cp.VectorProINI_File = "VectorPro.ini"
        '
        'lPracticeInfo
        '
        Me.lPracticeInfo.AccessibleDescription = Nothing
        Me.lPracticeInfo.AccessibleName = Nothing
        resources.ApplyResources(Me.lPracticeInfo, "lPracticeInfo")
        Me.lPracticeInfo.BackColor = System.Drawing.Color.White
        Me.lPracticeInfo.ForeColor = System.Drawing.Color.Red
        Me.lPracticeInfo.Name = "lPracticeInfo"
        Me.TipStudent.SetToolTip(Me.lPracticeInfo, resources.GetString("lPracticeInfo.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.ProfileInstruction)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.TipStudent.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Name = "Label15"
        Me.TipStudent.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
        '
        'ProfileInstruction
        '
        Me.ProfileInstruction.AccessibleDescription = Nothing
        Me.ProfileInstruction.AccessibleName = Nothing
        Me.ProfileInstruction.AdjTopViewHeight = 0
        Me.ProfileInstruction.AdjustDistance = 0.62
        Me.ProfileInstruction.AdjustHeight = 0.55
        resources.ApplyResources(Me.ProfileInstruction, "ProfileInstruction")
        Me.ProfileInstruction.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.ProfileInstruction.BackgroundImage = Nothing
        Me.ProfileInstruction.Font = Nothing
        Me.ProfileInstruction.Name = "ProfileInstruction"
        Me.ProfileInstruction.Right_Hand = True
        Me.ProfileInstruction.Tag = "size 364, 215"
        Me.TipStudent.SetToolTip(Me.ProfileInstruction, resources.GetString("ProfileInstruction.ToolTip"))
        '
        'panImpact
        '
        Me.panImpact.AccessibleDescription = Nothing
        Me.panImpact.AccessibleName = Nothing
        resources.ApplyResources(Me.panImpact, "panImpact")
        Me.panImpact.BackColor = System.Drawing.Color.Transparent
        Me.panImpact.Controls.Add(Me.vImpact1)
        Me.panImpact.Controls.Add(Me.Label14)
        Me.panImpact.Font = Nothing
        Me.panImpact.Name = "panImpact"
        Me.TipStudent.SetToolTip(Me.panImpact, resources.GetString("panImpact.ToolTip"))
        '
        'vImpact1
        '
        Me.vImpact1.AccessibleDescription = Nothing
        Me.vImpact1.AccessibleName = Nothing
        resources.ApplyResources(Me.vImpact1, "vImpact1")
        Me.vImpact1.AttackAngle = ""
        Me.vImpact1.BackgroundImage = Nothing
        Me.vImpact1.BallPath = ""
        Me.vImpact1.ClubFaceAngle = ""
        Me.vImpact1.ClubPath = ""
        Me.vImpact1.Effective_LaunchAngle = ""
        Me.vImpact1.Font = Nothing
        Me.vImpact1.LaunchAngle = ""
        Me.vImpact1.Name = "vImpact1"
        Me.vImpact1.Show_Data = cImpact.Impact.ShowData.NumbersAndText
        Me.vImpact1.Show_Japanese = False
        Me.vImpact1.ShowText = False
        Me.vImpact1.SizeMode = 1
        Me.TipStudent.SetToolTip(Me.vImpact1, resources.GetString("vImpact1.ToolTip"))
        Me.vImpact1.UseDriverImage = True
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Name = "Label14"
        Me.TipStudent.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'panVideo
        '
        Me.panVideo.AccessibleDescription = Nothing
        Me.panVideo.AccessibleName = Nothing
        resources.ApplyResources(Me.panVideo, "panVideo")
        Me.panVideo.BackColor = System.Drawing.Color.Transparent
        Me.panVideo.Controls.Add(Me.lvideoPic)
        Me.panVideo.Controls.Add(Me.Label16)
        Me.panVideo.Controls.Add(Me.CVideo)
        Me.panVideo.Controls.Add(Me.Panel3)
        Me.panVideo.Controls.Add(Me.picHalfSpeed)
        Me.panVideo.Controls.Add(Me.picDrawCircle)
        Me.panVideo.Controls.Add(Me.picDrawLine)
        Me.panVideo.Controls.Add(Me.picStepForward)
        Me.panVideo.Controls.Add(Me.picStepBackward)
        Me.panVideo.Controls.Add(Me.picStop)
        Me.panVideo.Controls.Add(Me.picPlay)
        Me.panVideo.Controls.Add(Me.picReplay)
        Me.panVideo.Controls.Add(Me.picLive)
        Me.panVideo.Controls.Add(Me.Player1)
        Me.panVideo.Controls.Add(Me.lStatus)
        Me.panVideo.Font = Nothing
        Me.panVideo.Name = "panVideo"
        Me.panVideo.Tag = "loc 46, 192 Size 334, 380"
        Me.TipStudent.SetToolTip(Me.panVideo, resources.GetString("panVideo.ToolTip"))
        '
        'lvideoPic
        '
        Me.lvideoPic.AccessibleDescription = Nothing
        Me.lvideoPic.AccessibleName = Nothing
        resources.ApplyResources(Me.lvideoPic, "lvideoPic")
        Me.lvideoPic.Font = Nothing
        Me.lvideoPic.Image = My.Resources.MainRes.Swing_Video_background
        Me.lvideoPic.Name = "lvideoPic"
        Me.TipStudent.SetToolTip(Me.lvideoPic, resources.GetString("lvideoPic.ToolTip"))
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Name = "Label16"
        Me.TipStudent.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'CVideo
        '
        Me.CVideo.AccessibleDescription = Nothing
        Me.CVideo.AccessibleName = Nothing
        resources.ApplyResources(Me.CVideo, "CVideo")
        Me.CVideo.BackgroundImage = Nothing
        Me.CVideo.ClipLength = 0
        Me.CVideo.Dev_Lost = False
        Me.CVideo.Font = Nothing
        Me.CVideo.Name = "CVideo"
        Me.CVideo.PreRoll = 0
        Me.CVideo.ShowLastImage = True
        Me.CVideo.SizeMode = RImage.SizeModeEnum.AutoSize
        Me.CVideo.Tag = "Loc 17,46  Size 352, 396"
        Me.TipStudent.SetToolTip(Me.CVideo, resources.GetString("CVideo.ToolTip"))
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.Controls.Add(Me.trkPosition)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.TipStudent.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'trkPosition
        '
        Me.trkPosition.AccessibleDescription = Nothing
        Me.trkPosition.AccessibleName = Nothing
        resources.ApplyResources(Me.trkPosition, "trkPosition")
        Me.trkPosition.BackColor = System.Drawing.Color.LightGray
        Me.trkPosition.BackgroundImage = Nothing
        Me.trkPosition.Font = Nothing
        Me.trkPosition.Name = "trkPosition"
        Me.trkPosition.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TipStudent.SetToolTip(Me.trkPosition, resources.GetString("trkPosition.ToolTip"))
        '
        'picHalfSpeed
        '
        Me.picHalfSpeed.AccessibleDescription = Nothing
        Me.picHalfSpeed.AccessibleName = Nothing
        resources.ApplyResources(Me.picHalfSpeed, "picHalfSpeed")
        Me.picHalfSpeed.BackgroundImage = Nothing
        Me.picHalfSpeed.Font = Nothing
        Me.picHalfSpeed.ImageLocation = Nothing
        Me.picHalfSpeed.Name = "picHalfSpeed"
        Me.picHalfSpeed.TabStop = False
        Me.TipStudent.SetToolTip(Me.picHalfSpeed, resources.GetString("picHalfSpeed.ToolTip"))
        '
        'picDrawCircle
        '
        Me.picDrawCircle.AccessibleDescription = Nothing
        Me.picDrawCircle.AccessibleName = Nothing
        resources.ApplyResources(Me.picDrawCircle, "picDrawCircle")
        Me.picDrawCircle.BackgroundImage = Nothing
        Me.picDrawCircle.Font = Nothing
        Me.picDrawCircle.ImageLocation = Nothing
        Me.picDrawCircle.Name = "picDrawCircle"
        Me.picDrawCircle.TabStop = False
        Me.TipStudent.SetToolTip(Me.picDrawCircle, resources.GetString("picDrawCircle.ToolTip"))
        '
        'picDrawLine
        '
        Me.picDrawLine.AccessibleDescription = Nothing
        Me.picDrawLine.AccessibleName = Nothing
        resources.ApplyResources(Me.picDrawLine, "picDrawLine")
        Me.picDrawLine.BackgroundImage = Nothing
        Me.picDrawLine.Font = Nothing
        Me.picDrawLine.ImageLocation = Nothing
        Me.picDrawLine.Name = "picDrawLine"
        Me.picDrawLine.TabStop = False
        Me.TipStudent.SetToolTip(Me.picDrawLine, resources.GetString("picDrawLine.ToolTip"))
        '
        'picStepForward
        '
        Me.picStepForward.AccessibleDescription = Nothing
        Me.picStepForward.AccessibleName = Nothing
        resources.ApplyResources(Me.picStepForward, "picStepForward")
        Me.picStepForward.BackgroundImage = Nothing
        Me.picStepForward.Font = Nothing
        Me.picStepForward.ImageLocation = Nothing
        Me.picStepForward.Name = "picStepForward"
        Me.picStepForward.TabStop = False
        Me.TipStudent.SetToolTip(Me.picStepForward, resources.GetString("picStepForward.ToolTip"))
        '
        'picStepBackward
        '
        Me.picStepBackward.AccessibleDescription = Nothing
        Me.picStepBackward.AccessibleName = Nothing
        resources.ApplyResources(Me.picStepBackward, "picStepBackward")
        Me.picStepBackward.BackgroundImage = Nothing
        Me.picStepBackward.Font = Nothing
        Me.picStepBackward.ImageLocation = Nothing
        Me.picStepBackward.Name = "picStepBackward"
        Me.picStepBackward.TabStop = False
        Me.TipStudent.SetToolTip(Me.picStepBackward, resources.GetString("picStepBackward.ToolTip"))
        '
        'picStop
        '
        Me.picStop.AccessibleDescription = Nothing
        Me.picStop.AccessibleName = Nothing
        resources.ApplyResources(Me.picStop, "picStop")
        Me.picStop.BackgroundImage = Nothing
        Me.picStop.Font = Nothing
        Me.picStop.ImageLocation = Nothing
        Me.picStop.Name = "picStop"
        Me.picStop.TabStop = False
        Me.TipStudent.SetToolTip(Me.picStop, resources.GetString("picStop.ToolTip"))
        '
        'picPlay
        '
        Me.picPlay.AccessibleDescription = Nothing
        Me.picPlay.AccessibleName = Nothing
        resources.ApplyResources(Me.picPlay, "picPlay")
        Me.picPlay.BackColor = System.Drawing.Color.Transparent
        Me.picPlay.BackgroundImage = Nothing
        Me.picPlay.Font = Nothing
        Me.picPlay.ImageLocation = Nothing
        Me.picPlay.Name = "picPlay"
        Me.picPlay.TabStop = False
        Me.picPlay.Tag = "0"
        Me.TipStudent.SetToolTip(Me.picPlay, resources.GetString("picPlay.ToolTip"))
        '
        'picReplay
        '
        Me.picReplay.AccessibleDescription = Nothing
        Me.picReplay.AccessibleName = Nothing
        resources.ApplyResources(Me.picReplay, "picReplay")
        Me.picReplay.BackColor = System.Drawing.Color.Transparent
        Me.picReplay.BackgroundImage = Nothing
        Me.picReplay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picReplay.Font = Nothing
        Me.picReplay.ImageLocation = Nothing
        Me.picReplay.Name = "picReplay"
        Me.picReplay.TabStop = False
        Me.TipStudent.SetToolTip(Me.picReplay, resources.GetString("picReplay.ToolTip"))
        '
        'picLive
        '
        Me.picLive.AccessibleDescription = Nothing
        Me.picLive.AccessibleName = Nothing
        resources.ApplyResources(Me.picLive, "picLive")
        Me.picLive.BackColor = System.Drawing.Color.Transparent
        Me.picLive.BackgroundImage = Nothing
        Me.picLive.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLive.Font = Nothing
        Me.picLive.ImageLocation = Nothing
        Me.picLive.Name = "picLive"
        Me.picLive.TabStop = False
        Me.TipStudent.SetToolTip(Me.picLive, resources.GetString("picLive.ToolTip"))
        '
        'Player1
        '
        Me.Player1.AccessibleDescription = Nothing
        Me.Player1.AccessibleName = Nothing
        resources.ApplyResources(Me.Player1, "Player1")
        Me.Player1.BackgroundImage = Nothing
        Me.Player1.Font = Nothing
        Me.Player1.Name = "Player1"
        Me.Player1.Player_Rate = 1
        Me.Player1.setPlayerFile = Nothing
        Me.Player1.Tag = "Loc 17,46  Size 341,396"
        Me.TipStudent.SetToolTip(Me.Player1, resources.GetString("Player1.ToolTip"))
        '
        'lStatus
        '
        Me.lStatus.AccessibleDescription = Nothing
        Me.lStatus.AccessibleName = Nothing
        resources.ApplyResources(Me.lStatus, "lStatus")
        Me.lStatus.BackColor = System.Drawing.Color.Black
        Me.lStatus.ForeColor = System.Drawing.Color.Red
        Me.lStatus.Name = "lStatus"
        Me.TipStudent.SetToolTip(Me.lStatus, resources.GetString("lStatus.ToolTip"))
        '
        'ImageView
        '
        Me.ImageView.ImageStream = CType(resources.GetObject("ImageView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageView.Images.SetKeyName(0, "")
        Me.ImageView.Images.SetKeyName(1, "")
        Me.ImageView.Images.SetKeyName(2, "")
        '
        'panMain
        '
        Me.panMain.AccessibleDescription = Nothing
        Me.panMain.AccessibleName = Nothing
        resources.ApplyResources(Me.panMain, "panMain")
        Me.panMain.BackColor = System.Drawing.Color.DarkGray
        Me.panMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panMain.Controls.Add(Me.panFitting)
        Me.panMain.Controls.Add(Me.panInstruction)
        Me.panMain.Controls.Add(Me.txtDescendingAngle)
        Me.panMain.Controls.Add(Me.panPicBall)
        Me.panMain.Controls.Add(Me.lmsgTerminated2)
        Me.panMain.Controls.Add(Me.butMin)
        Me.panMain.Controls.Add(Me.loptions)
        Me.panMain.Controls.Add(Me.ts)
        Me.panMain.Controls.Add(Me.panOptions)
        Me.panMain.Controls.Add(Me.lPracticeInfo)
        Me.panMain.Controls.Add(Me.lSideSpinTxt)
        Me.panMain.Controls.Add(Me.Label23)
        Me.panMain.Controls.Add(Me.Label12)
        Me.panMain.Controls.Add(Me.Label9)
        Me.panMain.Controls.Add(Me.Label8)
        Me.panMain.Controls.Add(Me.Label7)
        Me.panMain.Controls.Add(Me.Label6)
        Me.panMain.Controls.Add(Me.Label5)
        Me.panMain.Controls.Add(Me.Label4)
        Me.panMain.Controls.Add(Me.Label3)
        Me.panMain.Controls.Add(Me.lSideAngleTxt)
        Me.panMain.Controls.Add(Me.lsideAngle)
        Me.panMain.Controls.Add(Me.lSideSpin)
        Me.panMain.Controls.Add(Me.lBackSpin)
        Me.panMain.Controls.Add(Me.lLaunch)
        Me.panMain.Controls.Add(Me.lClubSpeed)
        Me.panMain.Controls.Add(Me.lBallSpeed)
        Me.panMain.Controls.Add(Me.picMag)
        Me.panMain.Controls.Add(Me.picDelete)
        Me.panMain.Controls.Add(Me.picOffLineDirectionAvg)
        Me.panMain.Controls.Add(Me.picOffLineDirection)
        Me.panMain.Controls.Add(Me.txtItem)
        Me.panMain.Controls.Add(Me.lShowSkill2)
        Me.panMain.Controls.Add(Me.litem)
        Me.panMain.Controls.Add(Me.lTotalDistanceAvg)
        Me.panMain.Controls.Add(Me.lCarryOfflineAvg)
        Me.panMain.Controls.Add(Me.lCarryDistanceAvg)
        Me.panMain.Controls.Add(Me.lCustName)
        Me.panMain.Controls.Add(Me.lCarryOffline)
        Me.panMain.Controls.Add(Me.lCarryDistance)
        Me.panMain.Controls.Add(Me.lTotalDistance)
        Me.panMain.Controls.Add(Me.lShotCnt)
        Me.panMain.Controls.Add(Me.lShotMaxCnt)
        Me.panMain.Controls.Add(Me.lscore)
        Me.panMain.Controls.Add(Me.lGetUser)
        Me.panMain.Controls.Add(Me.PictureBox4)
        Me.panMain.Controls.Add(Me.PictureBox2)
        Me.panMain.Controls.Add(Me.PictureBox1)
        Me.panMain.Controls.Add(Me.picNav)
        Me.panMain.Controls.Add(Me.butSwish)
        Me.panMain.Controls.Add(Me.picTitle)
        Me.panMain.Controls.Add(Me.lDecrCurrentShot)
        Me.panMain.Controls.Add(Me.lincrCurrentShot)
        Me.panMain.Controls.Add(Me.PicPenSession)
        Me.panMain.Controls.Add(Me.lActivity)
        Me.panMain.Controls.Add(Me.RImage2)
        Me.panMain.Controls.Add(Me.RImage3)
        Me.panMain.Controls.Add(Me.RImage4)
        Me.panMain.Controls.Add(Me.RImage5)
        Me.panMain.Controls.Add(Me.lSkill)
        Me.panMain.Controls.Add(Me.picAppNameEng)
        Me.panMain.Controls.Add(Me.panPractice)
        Me.panMain.Controls.Add(Me.RImage1)
        Me.panMain.Font = Nothing
        Me.panMain.Name = "panMain"
        Me.TipStudent.SetToolTip(Me.panMain, resources.GetString("panMain.ToolTip"))
        '
        'panInstruction
        '
        Me.panInstruction.AccessibleDescription = Nothing
        Me.panInstruction.AccessibleName = Nothing
        resources.ApplyResources(Me.panInstruction, "panInstruction")
        Me.panInstruction.BackColor = System.Drawing.Color.Transparent
        Me.panInstruction.BackgroundImage = Nothing
        Me.panInstruction.Controls.Add(Me.panVideo)
        Me.panInstruction.Controls.Add(Me.Panel1)
        Me.panInstruction.Controls.Add(Me.panImpact)
        Me.panInstruction.Font = Nothing
        Me.panInstruction.Name = "panInstruction"
        Me.TipStudent.SetToolTip(Me.panInstruction, resources.GetString("panInstruction.ToolTip"))
        '
        'txtDescendingAngle
        '
        Me.txtDescendingAngle.AccessibleDescription = Nothing
        Me.txtDescendingAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDescendingAngle, "txtDescendingAngle")
        Me.txtDescendingAngle.BackColor = System.Drawing.Color.White
        Me.txtDescendingAngle.BackgroundImage = Nothing
        Me.txtDescendingAngle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescendingAngle.ForeColor = System.Drawing.Color.Goldenrod
        Me.txtDescendingAngle.Name = "txtDescendingAngle"
        Me.txtDescendingAngle.ReadOnly = True
        Me.txtDescendingAngle.Tag = "Color245, 234, 3 Loc 901, 197 size 79, 26"
        Me.TipStudent.SetToolTip(Me.txtDescendingAngle, resources.GetString("txtDescendingAngle.ToolTip"))
        '
        'lmsgTerminated2
        '
        Me.lmsgTerminated2.AccessibleDescription = Nothing
        Me.lmsgTerminated2.AccessibleName = Nothing
        resources.ApplyResources(Me.lmsgTerminated2, "lmsgTerminated2")
        Me.lmsgTerminated2.BackColor = System.Drawing.Color.Black
        Me.lmsgTerminated2.BackgroundImage = Nothing
        Me.lmsgTerminated2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lmsgTerminated2.ForeColor = System.Drawing.Color.Red
        Me.lmsgTerminated2.Name = "lmsgTerminated2"
        Me.lmsgTerminated2.ReadOnly = True
        Me.lmsgTerminated2.Tag = "Old Loc 864, 735"
        Me.TipStudent.SetToolTip(Me.lmsgTerminated2, resources.GetString("lmsgTerminated2.ToolTip"))
        '
        'butMin
        '
        Me.butMin.AccessibleDescription = Nothing
        Me.butMin.AccessibleName = Nothing
        resources.ApplyResources(Me.butMin, "butMin")
        Me.butMin.BackColor = System.Drawing.Color.Transparent
        Me.butMin.BackgroundImage = Nothing
        Me.butMin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butMin.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.butMin.Font = Nothing
        Me.butMin.Name = "butMin"
        Me.TipStudent.SetToolTip(Me.butMin, resources.GetString("butMin.ToolTip"))
        Me.butMin.UseVisualStyleBackColor = False
        '
        'loptions
        '
        Me.loptions.AccessibleDescription = Nothing
        Me.loptions.AccessibleName = Nothing
        resources.ApplyResources(Me.loptions, "loptions")
        Me.loptions.Font = Nothing
        Me.loptions.Name = "loptions"
        Me.TipStudent.SetToolTip(Me.loptions, resources.GetString("loptions.ToolTip"))
        '
        'ts
        '
        Me.ts.AccessibleDescription = Nothing
        Me.ts.AccessibleName = Nothing
        resources.ApplyResources(Me.ts, "ts")
        Me.ts.BackColor = System.Drawing.Color.Transparent
        Me.ts.BackgroundImage = Nothing
        Me.ts.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butCamera, Me.lvpConnected, Me.butExit, Me.butReports, Me.butOptions, Me.ToolStripButton2, Me.butReset})
        Me.ts.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ts.MaximumSize = New System.Drawing.Size(997, 23)
        Me.ts.Name = "ts"
        Me.ts.Tag = "size 260, 39"
        Me.TipStudent.SetToolTip(Me.ts, resources.GetString("ts.ToolTip"))
        '
        'butCamera
        '
        Me.butCamera.AccessibleDescription = Nothing
        Me.butCamera.AccessibleName = Nothing
        resources.ApplyResources(Me.butCamera, "butCamera")
        Me.butCamera.BackgroundImage = Nothing
        Me.butCamera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.butCamera.Name = "butCamera"
        '
        'lvpConnected
        '
        Me.lvpConnected.AccessibleDescription = Nothing
        Me.lvpConnected.AccessibleName = Nothing
        resources.ApplyResources(Me.lvpConnected, "lvpConnected")
        Me.lvpConnected.BackgroundImage = Nothing
        Me.lvpConnected.Name = "lvpConnected"
        '
        'butExit
        '
        Me.butExit.AccessibleDescription = Nothing
        Me.butExit.AccessibleName = Nothing
        resources.ApplyResources(Me.butExit, "butExit")
        Me.butExit.BackgroundImage = Nothing
        Me.butExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butExit.Name = "butExit"
        '
        'butReports
        '
        Me.butReports.AccessibleDescription = Nothing
        Me.butReports.AccessibleName = Nothing
        resources.ApplyResources(Me.butReports, "butReports")
        Me.butReports.BackgroundImage = Nothing
        Me.butReports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butReports.Name = "butReports"
        '
        'butOptions
        '
        Me.butOptions.AccessibleDescription = Nothing
        Me.butOptions.AccessibleName = Nothing
        resources.ApplyResources(Me.butOptions, "butOptions")
        Me.butOptions.BackColor = System.Drawing.Color.Transparent
        Me.butOptions.BackgroundImage = Nothing
        Me.butOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.butOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSetupWizard, Me.PreferencesToolStripMenuItem, Me.SetMicrophoneSensitivityToolStripMenuItem, Me.ShowAdvanceModeToolStripMenuItem, Me.ApplicationConfigurationToolStripMenuItem, Me.UpdateCompanyInformationToolStripMenuItem})
        Me.butOptions.Name = "butOptions"
        '
        'menuSetupWizard
        '
        Me.menuSetupWizard.AccessibleDescription = Nothing
        Me.menuSetupWizard.AccessibleName = Nothing
        resources.ApplyResources(Me.menuSetupWizard, "menuSetupWizard")
        Me.menuSetupWizard.BackgroundImage = Nothing
        Me.menuSetupWizard.Name = "menuSetupWizard"
        Me.menuSetupWizard.ShortcutKeyDisplayString = Nothing
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.AccessibleDescription = Nothing
        Me.PreferencesToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.PreferencesToolStripMenuItem, "PreferencesToolStripMenuItem")
        Me.PreferencesToolStripMenuItem.BackgroundImage = Nothing
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'SetMicrophoneSensitivityToolStripMenuItem
        '
        Me.SetMicrophoneSensitivityToolStripMenuItem.AccessibleDescription = Nothing
        Me.SetMicrophoneSensitivityToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.SetMicrophoneSensitivityToolStripMenuItem, "SetMicrophoneSensitivityToolStripMenuItem")
        Me.SetMicrophoneSensitivityToolStripMenuItem.BackgroundImage = Nothing
        Me.SetMicrophoneSensitivityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TriggerHigh, Me.TriggerMedium, Me.TriggerLow})
        Me.SetMicrophoneSensitivityToolStripMenuItem.Name = "SetMicrophoneSensitivityToolStripMenuItem"
        Me.SetMicrophoneSensitivityToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'TriggerHigh
        '
        Me.TriggerHigh.AccessibleDescription = Nothing
        Me.TriggerHigh.AccessibleName = Nothing
        resources.ApplyResources(Me.TriggerHigh, "TriggerHigh")
        Me.TriggerHigh.BackgroundImage = Nothing
        Me.TriggerHigh.CheckOnClick = True
        Me.TriggerHigh.Name = "TriggerHigh"
        Me.TriggerHigh.ShortcutKeyDisplayString = Nothing
        '
        'TriggerMedium
        '
        Me.TriggerMedium.AccessibleDescription = Nothing
        Me.TriggerMedium.AccessibleName = Nothing
        resources.ApplyResources(Me.TriggerMedium, "TriggerMedium")
        Me.TriggerMedium.BackgroundImage = Nothing
        Me.TriggerMedium.CheckOnClick = True
        Me.TriggerMedium.Name = "TriggerMedium"
        Me.TriggerMedium.ShortcutKeyDisplayString = Nothing
        '
        'TriggerLow
        '
        Me.TriggerLow.AccessibleDescription = Nothing
        Me.TriggerLow.AccessibleName = Nothing
        resources.ApplyResources(Me.TriggerLow, "TriggerLow")
        Me.TriggerLow.BackgroundImage = Nothing
        Me.TriggerLow.CheckOnClick = True
        Me.TriggerLow.Name = "TriggerLow"
        Me.TriggerLow.ShortcutKeyDisplayString = Nothing
        '
        'ShowAdvanceModeToolStripMenuItem
        '
        Me.ShowAdvanceModeToolStripMenuItem.AccessibleDescription = Nothing
        Me.ShowAdvanceModeToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.ShowAdvanceModeToolStripMenuItem, "ShowAdvanceModeToolStripMenuItem")
        Me.ShowAdvanceModeToolStripMenuItem.BackgroundImage = Nothing
        Me.ShowAdvanceModeToolStripMenuItem.Name = "ShowAdvanceModeToolStripMenuItem"
        Me.ShowAdvanceModeToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'ApplicationConfigurationToolStripMenuItem
        '
        Me.ApplicationConfigurationToolStripMenuItem.AccessibleDescription = Nothing
        Me.ApplicationConfigurationToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.ApplicationConfigurationToolStripMenuItem, "ApplicationConfigurationToolStripMenuItem")
        Me.ApplicationConfigurationToolStripMenuItem.BackgroundImage = Nothing
        Me.ApplicationConfigurationToolStripMenuItem.Name = "ApplicationConfigurationToolStripMenuItem"
        Me.ApplicationConfigurationToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'UpdateCompanyInformationToolStripMenuItem
        '
        Me.UpdateCompanyInformationToolStripMenuItem.AccessibleDescription = Nothing
        Me.UpdateCompanyInformationToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.UpdateCompanyInformationToolStripMenuItem, "UpdateCompanyInformationToolStripMenuItem")
        Me.UpdateCompanyInformationToolStripMenuItem.BackgroundImage = Nothing
        Me.UpdateCompanyInformationToolStripMenuItem.Name = "UpdateCompanyInformationToolStripMenuItem"
        Me.UpdateCompanyInformationToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AccessibleDescription = Nothing
        Me.ToolStripButton2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.BackgroundImage = Nothing
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VectorProHelpToolStripMenuItem, Me.AboutVectorProToolStripMenuItem})
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'VectorProHelpToolStripMenuItem
        '
        Me.VectorProHelpToolStripMenuItem.AccessibleDescription = Nothing
        Me.VectorProHelpToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.VectorProHelpToolStripMenuItem, "VectorProHelpToolStripMenuItem")
        Me.VectorProHelpToolStripMenuItem.BackgroundImage = Nothing
        Me.VectorProHelpToolStripMenuItem.Name = "VectorProHelpToolStripMenuItem"
        Me.VectorProHelpToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'AboutVectorProToolStripMenuItem
        '
        Me.AboutVectorProToolStripMenuItem.AccessibleDescription = Nothing
        Me.AboutVectorProToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.AboutVectorProToolStripMenuItem, "AboutVectorProToolStripMenuItem")
        Me.AboutVectorProToolStripMenuItem.BackgroundImage = Nothing
        Me.AboutVectorProToolStripMenuItem.Name = "AboutVectorProToolStripMenuItem"
        Me.AboutVectorProToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'butReset
        '
        Me.butReset.AccessibleDescription = Nothing
        Me.butReset.AccessibleName = Nothing
        resources.ApplyResources(Me.butReset, "butReset")
        Me.butReset.BackgroundImage = Nothing
        Me.butReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.butReset.Image = My.Resources.MainRes.Reset
        Me.butReset.Name = "butReset"
        '
        'panOptions
        '
        Me.panOptions.AccessibleDescription = Nothing
        Me.panOptions.AccessibleName = Nothing
        resources.ApplyResources(Me.panOptions, "panOptions")
        Me.panOptions.BackColor = System.Drawing.Color.DarkGray
        Me.panOptions.BackgroundImage = Nothing
        Me.panOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panOptions.Controls.Add(Me.Panel4)
        Me.panOptions.Font = Nothing
        Me.panOptions.Name = "panOptions"
        Me.TipStudent.SetToolTip(Me.panOptions, resources.GetString("panOptions.ToolTip"))
        '
        'Panel4
        '
        Me.Panel4.AccessibleDescription = Nothing
        Me.Panel4.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.butCancelCamera)
        Me.Panel4.Controls.Add(Me.chkUsingVideo)
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.butOkOptions)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Font = Nothing
        Me.Panel4.Name = "Panel4"
        Me.TipStudent.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'butCancelCamera
        '
        Me.butCancelCamera.AccessibleDescription = Nothing
        Me.butCancelCamera.AccessibleName = Nothing
        resources.ApplyResources(Me.butCancelCamera, "butCancelCamera")
        Me.butCancelCamera.BackgroundImage = Nothing
        Me.butCancelCamera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butCancelCamera.Name = "butCancelCamera"
        Me.TipStudent.SetToolTip(Me.butCancelCamera, resources.GetString("butCancelCamera.ToolTip"))
        '
        'chkUsingVideo
        '
        Me.chkUsingVideo.AccessibleDescription = Nothing
        Me.chkUsingVideo.AccessibleName = Nothing
        resources.ApplyResources(Me.chkUsingVideo, "chkUsingVideo")
        Me.chkUsingVideo.BackgroundImage = Nothing
        Me.chkUsingVideo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkUsingVideo.Name = "chkUsingVideo"
        Me.TipStudent.SetToolTip(Me.chkUsingVideo, resources.GetString("chkUsingVideo.ToolTip"))
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbPreRoll)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cmbClipLength)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.TipStudent.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label17.Name = "Label17"
        Me.TipStudent.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'cmbPreRoll
        '
        Me.cmbPreRoll.AccessibleDescription = Nothing
        Me.cmbPreRoll.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbPreRoll, "cmbPreRoll")
        Me.cmbPreRoll.BackgroundImage = Nothing
        Me.cmbPreRoll.DisplayMember = "0"
        Me.cmbPreRoll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreRoll.Font = Nothing
        Me.cmbPreRoll.Items.AddRange(New Object() {resources.GetString("cmbPreRoll.Items"), resources.GetString("cmbPreRoll.Items1"), resources.GetString("cmbPreRoll.Items2"), resources.GetString("cmbPreRoll.Items3"), resources.GetString("cmbPreRoll.Items4"), resources.GetString("cmbPreRoll.Items5"), resources.GetString("cmbPreRoll.Items6"), resources.GetString("cmbPreRoll.Items7"), resources.GetString("cmbPreRoll.Items8"), resources.GetString("cmbPreRoll.Items9"), resources.GetString("cmbPreRoll.Items10"), resources.GetString("cmbPreRoll.Items11"), resources.GetString("cmbPreRoll.Items12"), resources.GetString("cmbPreRoll.Items13"), resources.GetString("cmbPreRoll.Items14")})
        Me.cmbPreRoll.Name = "cmbPreRoll"
        Me.TipStudent.SetToolTip(Me.cmbPreRoll, resources.GetString("cmbPreRoll.ToolTip"))
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Name = "Label18"
        Me.TipStudent.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'cmbClipLength
        '
        Me.cmbClipLength.AccessibleDescription = Nothing
        Me.cmbClipLength.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbClipLength, "cmbClipLength")
        Me.cmbClipLength.BackgroundImage = Nothing
        Me.cmbClipLength.DisplayMember = "0"
        Me.cmbClipLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClipLength.Font = Nothing
        Me.cmbClipLength.Items.AddRange(New Object() {resources.GetString("cmbClipLength.Items"), resources.GetString("cmbClipLength.Items1"), resources.GetString("cmbClipLength.Items2"), resources.GetString("cmbClipLength.Items3"), resources.GetString("cmbClipLength.Items4"), resources.GetString("cmbClipLength.Items5"), resources.GetString("cmbClipLength.Items6"), resources.GetString("cmbClipLength.Items7"), resources.GetString("cmbClipLength.Items8"), resources.GetString("cmbClipLength.Items9"), resources.GetString("cmbClipLength.Items10"), resources.GetString("cmbClipLength.Items11"), resources.GetString("cmbClipLength.Items12"), resources.GetString("cmbClipLength.Items13"), resources.GetString("cmbClipLength.Items14")})
        Me.cmbClipLength.Name = "cmbClipLength"
        Me.TipStudent.SetToolTip(Me.cmbClipLength, resources.GetString("cmbClipLength.ToolTip"))
        '
        'butOkOptions
        '
        Me.butOkOptions.AccessibleDescription = Nothing
        Me.butOkOptions.AccessibleName = Nothing
        resources.ApplyResources(Me.butOkOptions, "butOkOptions")
        Me.butOkOptions.BackgroundImage = Nothing
        Me.butOkOptions.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butOkOptions.Name = "butOkOptions"
        Me.TipStudent.SetToolTip(Me.butOkOptions, resources.GetString("butOkOptions.ToolTip"))
        '
        'Label22
        '
        Me.Label22.AccessibleDescription = Nothing
        Me.Label22.AccessibleName = Nothing
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Name = "Label22"
        Me.Label22.Tag = "1"
        Me.TipStudent.SetToolTip(Me.Label22, resources.GetString("Label22.ToolTip"))
        '
        'lSideSpinTxt
        '
        Me.lSideSpinTxt.AccessibleDescription = Nothing
        Me.lSideSpinTxt.AccessibleName = Nothing
        resources.ApplyResources(Me.lSideSpinTxt, "lSideSpinTxt")
        Me.lSideSpinTxt.BackColor = System.Drawing.Color.Transparent
        Me.lSideSpinTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lSideSpinTxt.Name = "lSideSpinTxt"
        Me.TipStudent.SetToolTip(Me.lSideSpinTxt, resources.GetString("lSideSpinTxt.ToolTip"))
        '
        'Label23
        '
        Me.Label23.AccessibleDescription = Nothing
        Me.Label23.AccessibleName = Nothing
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.Label23.Name = "Label23"
        Me.TipStudent.SetToolTip(Me.Label23, resources.GetString("Label23.ToolTip"))
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Name = "Label12"
        Me.TipStudent.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Name = "Label9"
        Me.TipStudent.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        Me.TipStudent.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        Me.TipStudent.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        Me.TipStudent.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        Me.TipStudent.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        Me.TipStudent.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Name = "Label3"
        Me.TipStudent.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'lSideAngleTxt
        '
        Me.lSideAngleTxt.AccessibleDescription = Nothing
        Me.lSideAngleTxt.AccessibleName = Nothing
        resources.ApplyResources(Me.lSideAngleTxt, "lSideAngleTxt")
        Me.lSideAngleTxt.BackColor = System.Drawing.Color.Transparent
        Me.lSideAngleTxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lSideAngleTxt.Name = "lSideAngleTxt"
        Me.TipStudent.SetToolTip(Me.lSideAngleTxt, resources.GetString("lSideAngleTxt.ToolTip"))
        '
        'lsideAngle
        '
        Me.lsideAngle.AccessibleDescription = Nothing
        Me.lsideAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.lsideAngle, "lsideAngle")
        Me.lsideAngle.BackColor = System.Drawing.Color.White
        Me.lsideAngle.BackgroundImage = Nothing
        Me.lsideAngle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsideAngle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lsideAngle.Name = "lsideAngle"
        Me.lsideAngle.ReadOnly = True
        Me.TipStudent.SetToolTip(Me.lsideAngle, resources.GetString("lsideAngle.ToolTip"))
        '
        'lSideSpin
        '
        Me.lSideSpin.AccessibleDescription = Nothing
        Me.lSideSpin.AccessibleName = Nothing
        resources.ApplyResources(Me.lSideSpin, "lSideSpin")
        Me.lSideSpin.BackColor = System.Drawing.Color.White
        Me.lSideSpin.BackgroundImage = Nothing
        Me.lSideSpin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lSideSpin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lSideSpin.Name = "lSideSpin"
        Me.lSideSpin.ReadOnly = True
        Me.TipStudent.SetToolTip(Me.lSideSpin, resources.GetString("lSideSpin.ToolTip"))
        '
        'lBackSpin
        '
        Me.lBackSpin.AccessibleDescription = Nothing
        Me.lBackSpin.AccessibleName = Nothing
        resources.ApplyResources(Me.lBackSpin, "lBackSpin")
        Me.lBackSpin.BackColor = System.Drawing.Color.White
        Me.lBackSpin.BackgroundImage = Nothing
        Me.lBackSpin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lBackSpin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lBackSpin.Name = "lBackSpin"
        Me.lBackSpin.ReadOnly = True
        Me.TipStudent.SetToolTip(Me.lBackSpin, resources.GetString("lBackSpin.ToolTip"))
        '
        'lLaunch
        '
        Me.lLaunch.AccessibleDescription = Nothing
        Me.lLaunch.AccessibleName = Nothing
        resources.ApplyResources(Me.lLaunch, "lLaunch")
        Me.lLaunch.BackColor = System.Drawing.Color.White
        Me.lLaunch.BackgroundImage = Nothing
        Me.lLaunch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lLaunch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lLaunch.Name = "lLaunch"
        Me.lLaunch.ReadOnly = True
        Me.lLaunch.Tag = "loc 901, 170 size 79, 26"
        Me.TipStudent.SetToolTip(Me.lLaunch, resources.GetString("lLaunch.ToolTip"))
        '
        'lClubSpeed
        '
        Me.lClubSpeed.AccessibleDescription = Nothing
        Me.lClubSpeed.AccessibleName = Nothing
        resources.ApplyResources(Me.lClubSpeed, "lClubSpeed")
        Me.lClubSpeed.BackColor = System.Drawing.Color.Transparent
        Me.lClubSpeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lClubSpeed.Name = "lClubSpeed"
        Me.TipStudent.SetToolTip(Me.lClubSpeed, resources.GetString("lClubSpeed.ToolTip"))
        '
        'lBallSpeed
        '
        Me.lBallSpeed.AccessibleDescription = Nothing
        Me.lBallSpeed.AccessibleName = Nothing
        resources.ApplyResources(Me.lBallSpeed, "lBallSpeed")
        Me.lBallSpeed.BackColor = System.Drawing.Color.Transparent
        Me.lBallSpeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lBallSpeed.Name = "lBallSpeed"
        Me.TipStudent.SetToolTip(Me.lBallSpeed, resources.GetString("lBallSpeed.ToolTip"))
        '
        'RImage2
        '
        Me.RImage2.AccessibleDescription = Nothing
        Me.RImage2.AccessibleName = Nothing
        resources.ApplyResources(Me.RImage2, "RImage2")
        Me.RImage2.BackColor = System.Drawing.Color.Transparent
        Me.RImage2.BackgroundImage = Nothing
        Me.RImage2.Direction = System.Windows.Forms.RImage.DirectionEnum.All
        Me.RImage2.Font = Nothing
        Me.RImage2.ImageLocation = Nothing
        Me.RImage2.Name = "RImage2"
        Me.RImage2.Rotation = 0
        Me.RImage2.ShowThrough = False
        Me.RImage2.TabStop = False
        Me.RImage2.Tag = "0"
        Me.TipStudent.SetToolTip(Me.RImage2, resources.GetString("RImage2.ToolTip"))
        Me.RImage2.TransparentColor = System.Drawing.Color.Transparent
        '
        'RImage3
        '
        Me.RImage3.AccessibleDescription = Nothing
        Me.RImage3.AccessibleName = Nothing
        resources.ApplyResources(Me.RImage3, "RImage3")
        Me.RImage3.BackColor = System.Drawing.Color.Transparent
        Me.RImage3.BackgroundImage = Nothing
        Me.RImage3.Direction = System.Windows.Forms.RImage.DirectionEnum.All
        Me.RImage3.Font = Nothing
        Me.RImage3.ImageLocation = Nothing
        Me.RImage3.Name = "RImage3"
        Me.RImage3.Rotation = 345
        Me.RImage3.ShowThrough = False
        Me.RImage3.TabStop = False
        Me.RImage3.Tag = "345"
        Me.TipStudent.SetToolTip(Me.RImage3, resources.GetString("RImage3.ToolTip"))
        Me.RImage3.TransparentColor = System.Drawing.Color.Transparent
        '
        'RImage4
        '
        Me.RImage4.AccessibleDescription = Nothing
        Me.RImage4.AccessibleName = Nothing
        resources.ApplyResources(Me.RImage4, "RImage4")
        Me.RImage4.BackColor = System.Drawing.Color.Transparent
        Me.RImage4.BackgroundImage = Nothing
        Me.RImage4.Direction = System.Windows.Forms.RImage.DirectionEnum.All
        Me.RImage4.Font = Nothing
        Me.RImage4.ImageLocation = Nothing
        Me.RImage4.Name = "RImage4"
        Me.RImage4.Rotation = 106
        Me.RImage4.ShowThrough = False
        Me.RImage4.TabStop = False
        Me.RImage4.Tag = "106"
        Me.TipStudent.SetToolTip(Me.RImage4, resources.GetString("RImage4.ToolTip"))
        Me.RImage4.TransparentColor = System.Drawing.Color.Transparent
        '
        'RImage5
        '
        Me.RImage5.AccessibleDescription = Nothing
        Me.RImage5.AccessibleName = Nothing
        resources.ApplyResources(Me.RImage5, "RImage5")
        Me.RImage5.BackColor = System.Drawing.Color.Transparent
        Me.RImage5.BackgroundImage = Nothing
        Me.RImage5.Direction = System.Windows.Forms.RImage.DirectionEnum.All
        Me.RImage5.Font = Nothing
        Me.RImage5.ImageLocation = Nothing
        Me.RImage5.Name = "RImage5"
        Me.RImage5.Rotation = 137
        Me.RImage5.ShowThrough = True
        Me.RImage5.TabStop = False
        Me.RImage5.Tag = "137"
        Me.TipStudent.SetToolTip(Me.RImage5, resources.GetString("RImage5.ToolTip"))
        Me.RImage5.TransparentColor = System.Drawing.Color.Transparent
        '
        'picAppNameEng
        '
        Me.picAppNameEng.AccessibleDescription = Nothing
        Me.picAppNameEng.AccessibleName = Nothing
        resources.ApplyResources(Me.picAppNameEng, "picAppNameEng")
        Me.picAppNameEng.BackColor = System.Drawing.Color.Transparent
        Me.picAppNameEng.BackgroundImage = Nothing
        Me.picAppNameEng.Font = Nothing
        Me.picAppNameEng.ImageLocation = Nothing
        Me.picAppNameEng.Name = "picAppNameEng"
        Me.picAppNameEng.TabStop = False
        Me.TipStudent.SetToolTip(Me.picAppNameEng, resources.GetString("picAppNameEng.ToolTip"))
        '
        'RImage1
        '
        Me.RImage1.AccessibleDescription = Nothing
        Me.RImage1.AccessibleName = Nothing
        resources.ApplyResources(Me.RImage1, "RImage1")
        Me.RImage1.BackColor = System.Drawing.Color.Transparent
        Me.RImage1.BackgroundImage = Nothing
        Me.RImage1.Direction = System.Windows.Forms.RImage.DirectionEnum.All
        Me.RImage1.Font = Nothing
        Me.RImage1.ImageLocation = Nothing
        Me.RImage1.Name = "RImage1"
        Me.RImage1.Rotation = 0
        Me.RImage1.ShowThrough = False
        Me.RImage1.TabStop = False
        Me.RImage1.Tag = "0"
        Me.TipStudent.SetToolTip(Me.RImage1, resources.GetString("RImage1.ToolTip"))
        Me.RImage1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lmsgTerminatedJ
        '
        Me.lmsgTerminatedJ.AccessibleDescription = Nothing
        Me.lmsgTerminatedJ.AccessibleName = Nothing
        resources.ApplyResources(Me.lmsgTerminatedJ, "lmsgTerminatedJ")
        Me.lmsgTerminatedJ.BackColor = System.Drawing.Color.Black
        Me.lmsgTerminatedJ.ForeColor = System.Drawing.Color.Red
        Me.lmsgTerminatedJ.Name = "lmsgTerminatedJ"
        Me.TipStudent.SetToolTip(Me.lmsgTerminatedJ, resources.GetString("lmsgTerminatedJ.ToolTip"))
        '
        'OpenDiag
        '
        resources.ApplyResources(Me.OpenDiag, "OpenDiag")
        '
        'TimerScr
        '
        Me.TimerScr.Enabled = True
        Me.TimerScr.Interval = 7000
        '
        'tmrVideoCapture
        '
        Me.tmrVideoCapture.Interval = 500
        '
        'Form1
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.lmsgTerminatedJ)
        Me.DoubleBuffered = True
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.TipStudent.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Panel2.ResumeLayout(False)
        Me.grpCapSettings.ResumeLayout(False)
        CType(Me.PicPenSession, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOffLineDirectionAvg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOffLineDirection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPicBall.ResumeLayout(False)
        CType(Me.picBall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMagSmall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panFitting.ResumeLayout(False)
        Me.panShotHistory.ResumeLayout(False)
        CType(Me.picTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdShot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grdShotMenu.ResumeLayout(False)
        CType(Me.picExcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panAnalysis.ResumeLayout(False)
        Me.panAnalysis.PerformLayout()
        CType(Me.picNavSm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panImpactFitting.ResumeLayout(False)
        CType(Me.grdAnal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPractice.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.panImpact.ResumeLayout(False)
        Me.panVideo.ResumeLayout(False)
        Me.panVideo.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.trkPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHalfSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDrawCircle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDrawLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStepForward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStepBackward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMain.ResumeLayout(False)
        Me.panMain.PerformLayout()
        Me.panInstruction.ResumeLayout(False)
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.panOptions.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.RImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RImage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RImage4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RImage5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAppNameEng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RImage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
