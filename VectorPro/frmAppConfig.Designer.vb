<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAppConfig))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butCancel = New System.Windows.Forms.Button
        Me.butSave = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.panVideo = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.radVideo1 = New System.Windows.Forms.RadioButton
        Me.radVideo2 = New System.Windows.Forms.RadioButton
        Me.panOptions = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.radOption1 = New System.Windows.Forms.RadioButton
        Me.radOption2 = New System.Windows.Forms.RadioButton
        Me.panReports = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.radReport1 = New System.Windows.Forms.RadioButton
        Me.radReport2 = New System.Windows.Forms.RadioButton
        Me.panFit = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.radFit1 = New System.Windows.Forms.RadioButton
        Me.radFit2 = New System.Windows.Forms.RadioButton
        Me.panPractice = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.radPract1 = New System.Windows.Forms.RadioButton
        Me.radPract2 = New System.Windows.Forms.RadioButton
        Me.panInst = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.radInst1 = New System.Windows.Forms.RadioButton
        Me.radInst2 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panVideo.SuspendLayout()
        Me.panOptions.SuspendLayout()
        Me.panReports.SuspendLayout()
        Me.panFit.SuspendLayout()
        Me.panPractice.SuspendLayout()
        Me.panInst.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.butCancel)
        Me.Panel1.Controls.Add(Me.butSave)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Name = "Panel1"
        '
        'butCancel
        '
        Me.butCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butCancel.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butCancel, "butCancel")
        Me.butCancel.Name = "butCancel"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'butSave
        '
        Me.butSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butSave.ForeColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butSave, "butSave")
        Me.butSave.Name = "butSave"
        Me.butSave.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.panVideo)
        Me.GroupBox1.Controls.Add(Me.panOptions)
        Me.GroupBox1.Controls.Add(Me.panReports)
        Me.GroupBox1.Controls.Add(Me.panFit)
        Me.GroupBox1.Controls.Add(Me.panPractice)
        Me.GroupBox1.Controls.Add(Me.panInst)
        Me.GroupBox1.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'panVideo
        '
        Me.panVideo.Controls.Add(Me.Label8)
        Me.panVideo.Controls.Add(Me.radVideo1)
        Me.panVideo.Controls.Add(Me.radVideo2)
        resources.ApplyResources(Me.panVideo, "panVideo")
        Me.panVideo.Name = "panVideo"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Name = "Label8"
        '
        'radVideo1
        '
        resources.ApplyResources(Me.radVideo1, "radVideo1")
        Me.radVideo1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radVideo1.Name = "radVideo1"
        Me.radVideo1.TabStop = True
        Me.radVideo1.UseVisualStyleBackColor = True
        '
        'radVideo2
        '
        resources.ApplyResources(Me.radVideo2, "radVideo2")
        Me.radVideo2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radVideo2.Name = "radVideo2"
        Me.radVideo2.TabStop = True
        Me.radVideo2.UseVisualStyleBackColor = True
        '
        'panOptions
        '
        Me.panOptions.Controls.Add(Me.Label7)
        Me.panOptions.Controls.Add(Me.radOption1)
        Me.panOptions.Controls.Add(Me.radOption2)
        resources.ApplyResources(Me.panOptions, "panOptions")
        Me.panOptions.Name = "panOptions"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.Name = "Label7"
        '
        'radOption1
        '
        resources.ApplyResources(Me.radOption1, "radOption1")
        Me.radOption1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radOption1.Name = "radOption1"
        Me.radOption1.TabStop = True
        Me.radOption1.UseVisualStyleBackColor = True
        '
        'radOption2
        '
        resources.ApplyResources(Me.radOption2, "radOption2")
        Me.radOption2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radOption2.Name = "radOption2"
        Me.radOption2.TabStop = True
        Me.radOption2.UseVisualStyleBackColor = True
        '
        'panReports
        '
        Me.panReports.Controls.Add(Me.Label6)
        Me.panReports.Controls.Add(Me.radReport1)
        Me.panReports.Controls.Add(Me.radReport2)
        resources.ApplyResources(Me.panReports, "panReports")
        Me.panReports.Name = "panReports"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Name = "Label6"
        '
        'radReport1
        '
        resources.ApplyResources(Me.radReport1, "radReport1")
        Me.radReport1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radReport1.Name = "radReport1"
        Me.radReport1.TabStop = True
        Me.radReport1.UseVisualStyleBackColor = True
        '
        'radReport2
        '
        resources.ApplyResources(Me.radReport2, "radReport2")
        Me.radReport2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radReport2.Name = "radReport2"
        Me.radReport2.TabStop = True
        Me.radReport2.UseVisualStyleBackColor = True
        '
        'panFit
        '
        Me.panFit.Controls.Add(Me.Label5)
        Me.panFit.Controls.Add(Me.radFit1)
        Me.panFit.Controls.Add(Me.radFit2)
        resources.ApplyResources(Me.panFit, "panFit")
        Me.panFit.Name = "panFit"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Name = "Label5"
        '
        'radFit1
        '
        resources.ApplyResources(Me.radFit1, "radFit1")
        Me.radFit1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radFit1.Name = "radFit1"
        Me.radFit1.TabStop = True
        Me.radFit1.UseVisualStyleBackColor = True
        '
        'radFit2
        '
        resources.ApplyResources(Me.radFit2, "radFit2")
        Me.radFit2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radFit2.Name = "radFit2"
        Me.radFit2.TabStop = True
        Me.radFit2.UseVisualStyleBackColor = True
        '
        'panPractice
        '
        Me.panPractice.Controls.Add(Me.Label4)
        Me.panPractice.Controls.Add(Me.radPract1)
        Me.panPractice.Controls.Add(Me.radPract2)
        resources.ApplyResources(Me.panPractice, "panPractice")
        Me.panPractice.Name = "panPractice"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Name = "Label4"
        '
        'radPract1
        '
        resources.ApplyResources(Me.radPract1, "radPract1")
        Me.radPract1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radPract1.Name = "radPract1"
        Me.radPract1.TabStop = True
        Me.radPract1.UseVisualStyleBackColor = True
        '
        'radPract2
        '
        resources.ApplyResources(Me.radPract2, "radPract2")
        Me.radPract2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radPract2.Name = "radPract2"
        Me.radPract2.TabStop = True
        Me.radPract2.UseVisualStyleBackColor = True
        '
        'panInst
        '
        Me.panInst.Controls.Add(Me.Label2)
        Me.panInst.Controls.Add(Me.radInst1)
        Me.panInst.Controls.Add(Me.radInst2)
        resources.ApplyResources(Me.panInst, "panInst")
        Me.panInst.Name = "panInst"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Name = "Label2"
        '
        'radInst1
        '
        resources.ApplyResources(Me.radInst1, "radInst1")
        Me.radInst1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radInst1.Name = "radInst1"
        Me.radInst1.TabStop = True
        Me.radInst1.UseVisualStyleBackColor = True
        '
        'radInst2
        '
        resources.ApplyResources(Me.radInst2, "radInst2")
        Me.radInst2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radInst2.Name = "radInst2"
        Me.radInst2.TabStop = True
        Me.radInst2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = "Label1"
        '
        'frmAppConfig
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAppConfig"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panVideo.ResumeLayout(False)
        Me.panVideo.PerformLayout()
        Me.panOptions.ResumeLayout(False)
        Me.panOptions.PerformLayout()
        Me.panReports.ResumeLayout(False)
        Me.panReports.PerformLayout()
        Me.panFit.ResumeLayout(False)
        Me.panFit.PerformLayout()
        Me.panPractice.ResumeLayout(False)
        Me.panPractice.PerformLayout()
        Me.panInst.ResumeLayout(False)
        Me.panInst.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents radInst1 As System.Windows.Forms.RadioButton
    Friend WithEvents radInst2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panVideo As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents radVideo1 As System.Windows.Forms.RadioButton
    Friend WithEvents radVideo2 As System.Windows.Forms.RadioButton
    Friend WithEvents panOptions As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents radOption1 As System.Windows.Forms.RadioButton
    Friend WithEvents radOption2 As System.Windows.Forms.RadioButton
    Friend WithEvents panReports As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents radReport1 As System.Windows.Forms.RadioButton
    Friend WithEvents radReport2 As System.Windows.Forms.RadioButton
    Friend WithEvents panFit As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents radFit1 As System.Windows.Forms.RadioButton
    Friend WithEvents radFit2 As System.Windows.Forms.RadioButton
    Friend WithEvents panPractice As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents radPract1 As System.Windows.Forms.RadioButton
    Friend WithEvents radPract2 As System.Windows.Forms.RadioButton
    Friend WithEvents panInst As System.Windows.Forms.Panel
End Class
