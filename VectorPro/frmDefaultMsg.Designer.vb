<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaultMsg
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
        Me.butYes = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butNo = New System.Windows.Forms.Button
        Me.lmsg = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butYes
        '
        Me.butYes.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butYes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.butYes.ForeColor = System.Drawing.Color.White
        Me.butYes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butYes.Location = New System.Drawing.Point(162, 94)
        Me.butYes.Name = "butYes"
        Me.butYes.Size = New System.Drawing.Size(86, 25)
        Me.butYes.TabIndex = 11
        Me.butYes.Text = "Yes"
        Me.butYes.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.JapaneseRes.Wallpaper
        Me.Panel1.Controls.Add(Me.butNo)
        Me.Panel1.Controls.Add(Me.lmsg)
        Me.Panel1.Controls.Add(Me.butYes)
        Me.Panel1.Location = New System.Drawing.Point(2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(503, 128)
        Me.Panel1.TabIndex = 12
        '
        'butNo
        '
        Me.butNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butNo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.butNo.ForeColor = System.Drawing.Color.White
        Me.butNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butNo.Location = New System.Drawing.Point(254, 94)
        Me.butNo.Name = "butNo"
        Me.butNo.Size = New System.Drawing.Size(86, 25)
        Me.butNo.TabIndex = 13
        Me.butNo.Text = "No"
        Me.butNo.UseVisualStyleBackColor = False
        '
        'lmsg
        '
        Me.lmsg.BackColor = System.Drawing.Color.Transparent
        Me.lmsg.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lmsg.ForeColor = System.Drawing.Color.White
        Me.lmsg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lmsg.Location = New System.Drawing.Point(42, 26)
        Me.lmsg.Name = "lmsg"
        Me.lmsg.Size = New System.Drawing.Size(418, 41)
        Me.lmsg.TabIndex = 12
        Me.lmsg.Text = "It is highly advised to use default trigger settings.  Would you like to use the " & _
            "default setting?"
        '
        'frmDefaultMsg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(507, 134)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDefaultMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Trigger Settings"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butYes As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lmsg As System.Windows.Forms.Label
    Friend WithEvents butNo As System.Windows.Forms.Button
End Class
