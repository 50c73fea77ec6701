<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefresh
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butNo = New System.Windows.Forms.Button
        Me.chkWarn = New System.Windows.Forms.CheckBox
        Me.butYes = New System.Windows.Forms.Button
        Me.lmsg = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.Panel1.BackgroundImage = My.Resources.JapaneseRes.Wallpaper
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.butNo)
        Me.Panel1.Controls.Add(Me.chkWarn)
        Me.Panel1.Controls.Add(Me.butYes)
        Me.Panel1.Controls.Add(Me.lmsg)
        Me.Panel1.Location = New System.Drawing.Point(2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(403, 128)
        Me.Panel1.TabIndex = 0
        '
        'butNo
        '
        Me.butNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butNo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.butNo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butNo.Location = New System.Drawing.Point(206, 62)
        Me.butNo.Name = "butNo"
        Me.butNo.Size = New System.Drawing.Size(86, 25)
        Me.butNo.TabIndex = 2
        Me.butNo.Text = "No"
        Me.butNo.UseVisualStyleBackColor = False
        '
        'chkWarn
        '
        Me.chkWarn.AutoSize = True
        Me.chkWarn.BackColor = System.Drawing.Color.Transparent
        Me.chkWarn.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkWarn.Location = New System.Drawing.Point(12, 98)
        Me.chkWarn.Name = "chkWarn"
        Me.chkWarn.Size = New System.Drawing.Size(180, 17)
        Me.chkWarn.TabIndex = 3
        Me.chkWarn.Text = "Do not show this message again"
        Me.chkWarn.UseVisualStyleBackColor = False
        '
        'butYes
        '
        Me.butYes.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butYes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.butYes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.butYes.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butYes.Location = New System.Drawing.Point(110, 62)
        Me.butYes.Name = "butYes"
        Me.butYes.Size = New System.Drawing.Size(86, 25)
        Me.butYes.TabIndex = 1
        Me.butYes.Text = "Yes"
        Me.butYes.UseVisualStyleBackColor = False
        '
        'lmsg
        '
        Me.lmsg.BackColor = System.Drawing.Color.Transparent
        Me.lmsg.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lmsg.ForeColor = System.Drawing.Color.White
        Me.lmsg.Location = New System.Drawing.Point(12, 14)
        Me.lmsg.Name = "lmsg"
        Me.lmsg.Size = New System.Drawing.Size(376, 41)
        Me.lmsg.TabIndex = 0
        Me.lmsg.Text = "Clear the shots from the display? They stay saved."
        Me.lmsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRefresh
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(407, 134)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRefresh"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reset Shots"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lmsg As System.Windows.Forms.Label
    Friend WithEvents butYes As System.Windows.Forms.Button
    Friend WithEvents butNo As System.Windows.Forms.Button
    Friend WithEvents chkWarn As System.Windows.Forms.CheckBox
End Class
