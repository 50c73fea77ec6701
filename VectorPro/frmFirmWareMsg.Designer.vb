<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirmWareMsg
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lmsg = New System.Windows.Forms.Label
        Me.butOk = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.JapaneseRes.Wallpaper
        Me.Panel1.Controls.Add(Me.lmsg)
        Me.Panel1.Controls.Add(Me.butOk)
        Me.Panel1.Location = New System.Drawing.Point(2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(503, 128)
        Me.Panel1.TabIndex = 13
        '
        'lmsg
        '
        Me.lmsg.BackColor = System.Drawing.Color.Transparent
        Me.lmsg.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lmsg.ForeColor = System.Drawing.Color.White
        Me.lmsg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lmsg.Location = New System.Drawing.Point(39, 16)
        Me.lmsg.Name = "lmsg"
        Me.lmsg.Size = New System.Drawing.Size(418, 61)
        Me.lmsg.TabIndex = 12
        Me.lmsg.Text = "The software you have installed is not compatible with this hardware.  Please cal" & _
            "l customer support for assistance at (555) 010-0100"
        '
        'butOk
        '
        Me.butOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butOk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.butOk.ForeColor = System.Drawing.Color.White
        Me.butOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.butOk.Location = New System.Drawing.Point(208, 94)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(86, 25)
        Me.butOk.TabIndex = 11
        Me.butOk.Text = "Ok"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'frmFirmWareMsg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(507, 134)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFirmWareMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFirmWareMsg"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lmsg As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
End Class
