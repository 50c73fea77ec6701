<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.panStep = New System.Windows.Forms.Panel
        Me.panCalibrationSelection = New System.Windows.Forms.Panel
        Me.radIndoors = New System.Windows.Forms.RadioButton
        Me.radOutdoors = New System.Windows.Forms.RadioButton
        Me.lStep = New System.Windows.Forms.Label
        Me.lInstruction = New System.Windows.Forms.Label
        Me.lvp = New System.Windows.Forms.Label
        Me.panStep.SuspendLayout()
        Me.panCalibrationSelection.SuspendLayout()
        Me.SuspendLayout()
        '
        'panStep
        '
        Me.panStep.BackColor = System.Drawing.Color.Transparent
        Me.panStep.Controls.Add(Me.panCalibrationSelection)
        Me.panStep.Controls.Add(Me.lStep)
        Me.panStep.Controls.Add(Me.lInstruction)
        Me.panStep.Controls.Add(Me.lvp)
        Me.panStep.Location = New System.Drawing.Point(13, 38)
        Me.panStep.Name = "panStep"
        Me.panStep.Size = New System.Drawing.Size(732, 683)
        Me.panStep.TabIndex = 18
        Me.panStep.Visible = False
        '
        'panCalibrationSelection
        '
        Me.panCalibrationSelection.Controls.Add(Me.radIndoors)
        Me.panCalibrationSelection.Controls.Add(Me.radOutdoors)
        Me.panCalibrationSelection.Location = New System.Drawing.Point(257, 88)
        Me.panCalibrationSelection.Name = "panCalibrationSelection"
        Me.panCalibrationSelection.Size = New System.Drawing.Size(358, 81)
        Me.panCalibrationSelection.TabIndex = 8
        Me.panCalibrationSelection.Visible = False
        '
        'radIndoors
        '
        Me.radIndoors.AutoSize = True
        Me.radIndoors.Checked = True
        Me.radIndoors.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.radIndoors.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radIndoors.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radIndoors.Location = New System.Drawing.Point(25, 15)
        Me.radIndoors.Name = "radIndoors"
        Me.radIndoors.Size = New System.Drawing.Size(95, 22)
        Me.radIndoors.TabIndex = 5
        Me.radIndoors.TabStop = True
        Me.radIndoors.Text = "Indoors"
        Me.radIndoors.UseVisualStyleBackColor = True
        '
        'radOutdoors
        '
        Me.radOutdoors.AutoSize = True
        Me.radOutdoors.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.radOutdoors.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.radOutdoors.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radOutdoors.Location = New System.Drawing.Point(25, 43)
        Me.radOutdoors.Name = "radOutdoors"
        Me.radOutdoors.Size = New System.Drawing.Size(108, 22)
        Me.radOutdoors.TabIndex = 6
        Me.radOutdoors.Text = "Outdoors"
        Me.radOutdoors.UseVisualStyleBackColor = True
        '
        'lStep
        '
        Me.lStep.Font = New System.Drawing.Font("Verdana", 14.25!)
        Me.lStep.ForeColor = System.Drawing.Color.Transparent
        Me.lStep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lStep.Location = New System.Drawing.Point(6, 7)
        Me.lStep.Name = "lStep"
        Me.lStep.Size = New System.Drawing.Size(704, 23)
        Me.lStep.TabIndex = 4
        Me.lStep.Text = "CALIBRATIION SELECTION"
        Me.lStep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lInstruction
        '
        Me.lInstruction.BackColor = System.Drawing.Color.Transparent
        Me.lInstruction.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lInstruction.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lInstruction.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lInstruction.Location = New System.Drawing.Point(120, 54)
        Me.lInstruction.Name = "lInstruction"
        Me.lInstruction.Size = New System.Drawing.Size(576, 115)
        Me.lInstruction.TabIndex = 2
        Me.lInstruction.Text = "Are you setting up to hit shots Indoors or Outdoors"
        '
        'lvp
        '
        Me.lvp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lvp.Location = New System.Drawing.Point(21, 156)
        Me.lvp.Name = "lvp"
        Me.lvp.Size = New System.Drawing.Size(675, 522)
        Me.lvp.TabIndex = 3
        Me.lvp.Tag = "loc  50, 104"
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(740, 746)
        Me.Controls.Add(Me.panStep)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form3"
        Me.Text = "Form3"
        Me.panStep.ResumeLayout(False)
        Me.panCalibrationSelection.ResumeLayout(False)
        Me.panCalibrationSelection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panStep As System.Windows.Forms.Panel
    Friend WithEvents panCalibrationSelection As System.Windows.Forms.Panel
    Friend WithEvents radIndoors As System.Windows.Forms.RadioButton
    Friend WithEvents radOutdoors As System.Windows.Forms.RadioButton
    Friend WithEvents lStep As System.Windows.Forms.Label
    Friend WithEvents lInstruction As System.Windows.Forms.Label
    Friend WithEvents lvp As System.Windows.Forms.Label
End Class
