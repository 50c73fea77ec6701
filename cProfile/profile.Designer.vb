<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class profile
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(profile))
        Me.picTop = New System.Windows.Forms.PictureBox
        Me.picProfile = New System.Windows.Forms.PictureBox
        Me.picSide = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picTop
        '
        Me.picTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTop.BackColor = System.Drawing.Color.Transparent
        Me.picTop.Image = CType(resources.GetObject("picTop.Image"), System.Drawing.Image)
        Me.picTop.Location = New System.Drawing.Point(0, 0)
        Me.picTop.Name = "picTop"
        Me.picTop.Size = New System.Drawing.Size(608, 133)
        Me.picTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTop.TabIndex = 136
        Me.picTop.TabStop = False
        '
        'picProfile
        '
        Me.picProfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProfile.BackColor = System.Drawing.Color.Transparent
        Me.picProfile.Image = CType(resources.GetObject("picProfile.Image"), System.Drawing.Image)
        Me.picProfile.Location = New System.Drawing.Point(0, 133)
        Me.picProfile.Name = "picProfile"
        Me.picProfile.Size = New System.Drawing.Size(610, 56)
        Me.picProfile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picProfile.TabIndex = 138
        Me.picProfile.TabStop = False
        '
        'picSide
        '
        Me.picSide.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSide.BackColor = System.Drawing.Color.Transparent
        Me.picSide.Image = CType(resources.GetObject("picSide.Image"), System.Drawing.Image)
        Me.picSide.Location = New System.Drawing.Point(0, 189)
        Me.picSide.Name = "picSide"
        Me.picSide.Size = New System.Drawing.Size(608, 133)
        Me.picSide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSide.TabIndex = 137
        Me.picSide.TabStop = False
        '
        'profile
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.Controls.Add(Me.picTop)
        Me.Controls.Add(Me.picSide)
        Me.Controls.Add(Me.picProfile)
        Me.Name = "profile"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(608, 322)
        Me.Tag = "size 355, 206"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents picTop As System.Windows.Forms.PictureBox
    Public WithEvents picProfile As System.Windows.Forms.PictureBox
    Public WithEvents picSide As System.Windows.Forms.PictureBox
End Class
