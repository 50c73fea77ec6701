<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabUser = New System.Windows.Forms.TabPage()
        Me.butNewUser = New System.Windows.Forms.Button()
        Me.butOk = New System.Windows.Forms.Button()
        Me.grpStudentInfo = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grpSearch = New System.Windows.Forms.GroupBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.butDelSession = New System.Windows.Forms.Button()
        Me.butViewSession = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbSession = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.butFind = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbResults = New System.Windows.Forms.ComboBox()
        Me.butDelStudent = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.grpGolfer = New System.Windows.Forms.GroupBox()
        Me.radRightHanded = New System.Windows.Forms.RadioButton()
        Me.radleftHanded = New System.Windows.Forms.RadioButton()
        Me.tabActivity = New System.Windows.Forms.TabPage()
        Me.butOkActivity = New System.Windows.Forms.Button()
        Me.butCloseActivity = New System.Windows.Forms.Button()
        Me.TreeSkill = New System.Windows.Forms.TreeView()
        Me.cmbSkillMenu = New System.Windows.Forms.ContextMenu()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.lLesson = New System.Windows.Forms.Label()
        Me.tabItem = New System.Windows.Forms.TabPage()
        Me.butSaveItem = New System.Windows.Forms.Button()
        Me.butCancelItem = New System.Windows.Forms.Button()
        Me.treeItem = New System.Windows.Forms.TreeView()
        Me.cmbItemMenu = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabUser.SuspendLayout()
        Me.grpStudentInfo.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.grpGolfer.SuspendLayout()
        Me.tabActivity.SuspendLayout()
        Me.tabItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.tabMain)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'tabMain
        '
        resources.ApplyResources(Me.tabMain, "tabMain")
        Me.tabMain.Controls.Add(Me.tabUser)
        Me.tabMain.Controls.Add(Me.tabActivity)
        Me.tabMain.Controls.Add(Me.tabItem)
        Me.tabMain.HotTrack = True
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        '
        'tabUser
        '
        Me.tabUser.BackColor = System.Drawing.Color.DarkRed
        resources.ApplyResources(Me.tabUser, "tabUser")
        Me.tabUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tabUser.Controls.Add(Me.butNewUser)
        Me.tabUser.Controls.Add(Me.butOk)
        Me.tabUser.Controls.Add(Me.grpStudentInfo)
        Me.tabUser.Controls.Add(Me.grpSearch)
        Me.tabUser.Controls.Add(Me.butCancel)
        Me.tabUser.Controls.Add(Me.grpGolfer)
        Me.tabUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUser.Name = "tabUser"
        Me.tabUser.UseVisualStyleBackColor = True
        '
        'butNewUser
        '
        Me.butNewUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butNewUser, "butNewUser")
        Me.butNewUser.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butNewUser.Name = "butNewUser"
        Me.butNewUser.UseVisualStyleBackColor = False
        '
        'butOk
        '
        Me.butOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butOk, "butOk")
        Me.butOk.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butOk.Name = "butOk"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'grpStudentInfo
        '
        Me.grpStudentInfo.BackColor = System.Drawing.Color.Transparent
        Me.grpStudentInfo.Controls.Add(Me.Label5)
        Me.grpStudentInfo.Controls.Add(Me.cmbState)
        Me.grpStudentInfo.Controls.Add(Me.txtPhone)
        Me.grpStudentInfo.Controls.Add(Me.Label2)
        Me.grpStudentInfo.Controls.Add(Me.txtEmail)
        Me.grpStudentInfo.Controls.Add(Me.txtCity)
        Me.grpStudentInfo.Controls.Add(Me.txtZip)
        Me.grpStudentInfo.Controls.Add(Me.txtAddr)
        Me.grpStudentInfo.Controls.Add(Me.Label3)
        Me.grpStudentInfo.Controls.Add(Me.txtName)
        Me.grpStudentInfo.Controls.Add(Me.Label6)
        Me.grpStudentInfo.Controls.Add(Me.Label1)
        Me.grpStudentInfo.Controls.Add(Me.Label10)
        Me.grpStudentInfo.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.grpStudentInfo, "grpStudentInfo")
        Me.grpStudentInfo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpStudentInfo.Name = "grpStudentInfo"
        Me.grpStudentInfo.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Name = "Label5"
        '
        'cmbState
        '
        Me.cmbState.Items.AddRange(New Object() {resources.GetString("cmbState.Items"), resources.GetString("cmbState.Items1"), resources.GetString("cmbState.Items2"), resources.GetString("cmbState.Items3"), resources.GetString("cmbState.Items4"), resources.GetString("cmbState.Items5"), resources.GetString("cmbState.Items6"), resources.GetString("cmbState.Items7"), resources.GetString("cmbState.Items8"), resources.GetString("cmbState.Items9"), resources.GetString("cmbState.Items10"), resources.GetString("cmbState.Items11"), resources.GetString("cmbState.Items12"), resources.GetString("cmbState.Items13"), resources.GetString("cmbState.Items14"), resources.GetString("cmbState.Items15"), resources.GetString("cmbState.Items16"), resources.GetString("cmbState.Items17"), resources.GetString("cmbState.Items18"), resources.GetString("cmbState.Items19"), resources.GetString("cmbState.Items20"), resources.GetString("cmbState.Items21"), resources.GetString("cmbState.Items22"), resources.GetString("cmbState.Items23"), resources.GetString("cmbState.Items24"), resources.GetString("cmbState.Items25"), resources.GetString("cmbState.Items26"), resources.GetString("cmbState.Items27"), resources.GetString("cmbState.Items28"), resources.GetString("cmbState.Items29"), resources.GetString("cmbState.Items30"), resources.GetString("cmbState.Items31"), resources.GetString("cmbState.Items32"), resources.GetString("cmbState.Items33"), resources.GetString("cmbState.Items34"), resources.GetString("cmbState.Items35"), resources.GetString("cmbState.Items36"), resources.GetString("cmbState.Items37"), resources.GetString("cmbState.Items38"), resources.GetString("cmbState.Items39"), resources.GetString("cmbState.Items40"), resources.GetString("cmbState.Items41"), resources.GetString("cmbState.Items42"), resources.GetString("cmbState.Items43"), resources.GetString("cmbState.Items44"), resources.GetString("cmbState.Items45"), resources.GetString("cmbState.Items46")})
        resources.ApplyResources(Me.cmbState, "cmbState")
        Me.cmbState.Name = "cmbState"
        '
        'txtPhone
        '
        resources.ApplyResources(Me.txtPhone, "txtPhone")
        Me.txtPhone.Name = "txtPhone"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Name = "Label2"
        '
        'txtEmail
        '
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.Name = "txtEmail"
        '
        'txtCity
        '
        resources.ApplyResources(Me.txtCity, "txtCity")
        Me.txtCity.Name = "txtCity"
        '
        'txtZip
        '
        resources.ApplyResources(Me.txtZip, "txtZip")
        Me.txtZip.Name = "txtZip"
        '
        'txtAddr
        '
        resources.ApplyResources(Me.txtAddr, "txtAddr")
        Me.txtAddr.Name = "txtAddr"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Name = "Label3"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = "Label1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Name = "Label9"
        '
        'grpSearch
        '
        Me.grpSearch.BackColor = System.Drawing.Color.Transparent
        Me.grpSearch.Controls.Add(Me.txtSearch)
        Me.grpSearch.Controls.Add(Me.butDelSession)
        Me.grpSearch.Controls.Add(Me.butViewSession)
        Me.grpSearch.Controls.Add(Me.Label8)
        Me.grpSearch.Controls.Add(Me.cmbSession)
        Me.grpSearch.Controls.Add(Me.Label7)
        Me.grpSearch.Controls.Add(Me.butFind)
        Me.grpSearch.Controls.Add(Me.Label11)
        Me.grpSearch.Controls.Add(Me.cmbResults)
        Me.grpSearch.Controls.Add(Me.butDelStudent)
        resources.ApplyResources(Me.grpSearch, "grpSearch")
        Me.grpSearch.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.TabStop = False
        '
        'txtSearch
        '
        resources.ApplyResources(Me.txtSearch, "txtSearch")
        Me.txtSearch.Name = "txtSearch"
        '
        'butDelSession
        '
        Me.butDelSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butDelSession.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butDelSession, "butDelSession")
        Me.butDelSession.Name = "butDelSession"
        Me.butDelSession.UseVisualStyleBackColor = False
        '
        'butViewSession
        '
        Me.butViewSession.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butViewSession.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butViewSession, "butViewSession")
        Me.butViewSession.Name = "butViewSession"
        Me.butViewSession.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbSession
        '
        Me.cmbSession.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbSession, "cmbSession")
        Me.cmbSession.Name = "cmbSession"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'butFind
        '
        Me.butFind.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butFind.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butFind, "butFind")
        Me.butFind.Name = "butFind"
        Me.butFind.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmbResults
        '
        Me.cmbResults.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbResults, "cmbResults")
        Me.cmbResults.Name = "cmbResults"
        '
        'butDelStudent
        '
        Me.butDelStudent.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butDelStudent.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butDelStudent, "butDelStudent")
        Me.butDelStudent.Name = "butDelStudent"
        Me.butDelStudent.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butCancel.Name = "butCancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'grpGolfer
        '
        Me.grpGolfer.BackColor = System.Drawing.Color.Transparent
        Me.grpGolfer.Controls.Add(Me.radRightHanded)
        Me.grpGolfer.Controls.Add(Me.radleftHanded)
        resources.ApplyResources(Me.grpGolfer, "grpGolfer")
        Me.grpGolfer.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grpGolfer.Name = "grpGolfer"
        Me.grpGolfer.TabStop = False
        '
        'radRightHanded
        '
        resources.ApplyResources(Me.radRightHanded, "radRightHanded")
        Me.radRightHanded.BackColor = System.Drawing.Color.Transparent
        Me.radRightHanded.Checked = True
        Me.radRightHanded.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radRightHanded.Name = "radRightHanded"
        Me.radRightHanded.TabStop = True
        Me.radRightHanded.UseVisualStyleBackColor = False
        '
        'radleftHanded
        '
        resources.ApplyResources(Me.radleftHanded, "radleftHanded")
        Me.radleftHanded.BackColor = System.Drawing.Color.Transparent
        Me.radleftHanded.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radleftHanded.Name = "radleftHanded"
        Me.radleftHanded.UseVisualStyleBackColor = False
        '
        'tabActivity
        '
        resources.ApplyResources(Me.tabActivity, "tabActivity")
        Me.tabActivity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tabActivity.Controls.Add(Me.butOkActivity)
        Me.tabActivity.Controls.Add(Me.butCloseActivity)
        Me.tabActivity.Controls.Add(Me.TreeSkill)
        Me.tabActivity.Controls.Add(Me.lLesson)
        Me.tabActivity.Name = "tabActivity"
        Me.tabActivity.UseVisualStyleBackColor = True
        '
        'butOkActivity
        '
        Me.butOkActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butOkActivity, "butOkActivity")
        Me.butOkActivity.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butOkActivity.Name = "butOkActivity"
        Me.butOkActivity.UseVisualStyleBackColor = False
        '
        'butCloseActivity
        '
        Me.butCloseActivity.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butCloseActivity, "butCloseActivity")
        Me.butCloseActivity.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butCloseActivity.Name = "butCloseActivity"
        Me.butCloseActivity.UseVisualStyleBackColor = False
        '
        'TreeSkill
        '
        Me.TreeSkill.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeSkill.ContextMenu = Me.cmbSkillMenu
        resources.ApplyResources(Me.TreeSkill, "TreeSkill")
        Me.TreeSkill.HideSelection = False
        Me.TreeSkill.LabelEdit = True
        Me.TreeSkill.Name = "TreeSkill"
        Me.TreeSkill.Sorted = True
        '
        'cmbSkillMenu
        '
        Me.cmbSkillMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.MenuItem4})
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        resources.ApplyResources(Me.MenuItem3, "MenuItem3")
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        '
        'lLesson
        '
        Me.lLesson.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lLesson, "lLesson")
        Me.lLesson.ForeColor = System.Drawing.Color.White
        Me.lLesson.Name = "lLesson"
        Me.lLesson.Tag = "1"
        '
        'tabItem
        '
        Me.tabItem.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.tabItem, "tabItem")
        Me.tabItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tabItem.Controls.Add(Me.butSaveItem)
        Me.tabItem.Controls.Add(Me.butCancelItem)
        Me.tabItem.Controls.Add(Me.treeItem)
        Me.tabItem.Controls.Add(Me.Label4)
        Me.tabItem.Name = "tabItem"
        Me.tabItem.UseVisualStyleBackColor = True
        '
        'butSaveItem
        '
        Me.butSaveItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butSaveItem, "butSaveItem")
        Me.butSaveItem.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butSaveItem.Name = "butSaveItem"
        Me.butSaveItem.UseVisualStyleBackColor = False
        '
        'butCancelItem
        '
        Me.butCancelItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.butCancelItem, "butCancelItem")
        Me.butCancelItem.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butCancelItem.Name = "butCancelItem"
        Me.butCancelItem.UseVisualStyleBackColor = False
        '
        'treeItem
        '
        Me.treeItem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.treeItem.ContextMenu = Me.cmbItemMenu
        resources.ApplyResources(Me.treeItem, "treeItem")
        Me.treeItem.HideSelection = False
        Me.treeItem.LabelEdit = True
        Me.treeItem.Name = "treeItem"
        Me.treeItem.Sorted = True
        '
        'cmbItemMenu
        '
        Me.cmbItemMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem6, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        resources.ApplyResources(Me.MenuItem6, "MenuItem6")
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        Me.Label4.Tag = "1"
        '
        'frmUser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUser"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Tag = "size 492, 517"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabUser.ResumeLayout(False)
        Me.grpStudentInfo.ResumeLayout(False)
        Me.grpStudentInfo.PerformLayout()
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.grpGolfer.ResumeLayout(False)
        Me.grpGolfer.PerformLayout()
        Me.tabActivity.ResumeLayout(False)
        Me.tabItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents radRightHanded As System.Windows.Forms.RadioButton
    Friend WithEvents radleftHanded As System.Windows.Forms.RadioButton
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butNewUser As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents butViewSession As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbSession As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents butFind As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbResults As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpGolfer As System.Windows.Forms.GroupBox
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents grpStudentInfo As System.Windows.Forms.GroupBox
    Friend WithEvents butDelSession As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabUser As System.Windows.Forms.TabPage
    Friend WithEvents tabActivity As System.Windows.Forms.TabPage
    Friend WithEvents tabItem As System.Windows.Forms.TabPage
    Friend WithEvents TreeSkill As System.Windows.Forms.TreeView
    Friend WithEvents lLesson As System.Windows.Forms.Label
    Friend WithEvents treeItem As System.Windows.Forms.TreeView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbSkillMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmbItemMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents butOkActivity As System.Windows.Forms.Button
    Friend WithEvents butCloseActivity As System.Windows.Forms.Button
    Friend WithEvents butSaveItem As System.Windows.Forms.Button
    Friend WithEvents butCancelItem As System.Windows.Forms.Button
    Friend WithEvents butDelStudent As System.Windows.Forms.Button
End Class
