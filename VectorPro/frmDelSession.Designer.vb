Partial Class frmDelSession
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents butCapture As System.Windows.Forms.Button
    Friend WithEvents butYes As System.Windows.Forms.Button
    Friend WithEvents butNo As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDelSession))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.butNo = New System.Windows.Forms.Button
        Me.butYes = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.butCapture = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.butNo)
        Me.Panel2.Controls.Add(Me.butYes)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.butCapture)
        Me.Panel2.Name = "Panel2"
        '
        'butNo
        '
        Me.butNo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butNo, "butNo")
        Me.butNo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butNo.Name = "butNo"
        '
        'butYes
        '
        Me.butYes.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butYes, "butYes")
        Me.butYes.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.butYes.Name = "butYes"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        Me.Label13.Tag = "1"
        '
        'butCapture
        '
        resources.ApplyResources(Me.butCapture, "butCapture")
        Me.butCapture.Name = "butCapture"
        '
        'frmDelSession
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDelSession"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
