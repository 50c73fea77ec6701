Partial Class Impact
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lLoft As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lAttackAngle As System.Windows.Forms.Label
    Friend WithEvents lPath As System.Windows.Forms.Label
    Friend WithEvents lClubFaceAngle As System.Windows.Forms.Label
    Friend WithEvents lEffLoft As System.Windows.Forms.Label
    Friend WithEvents lEffLabel As System.Windows.Forms.Label
    Friend WithEvents lBallPath As System.Windows.Forms.Label
    Friend WithEvents panSmall As System.Windows.Forms.Panel
    Friend WithEvents panLarge As System.Windows.Forms.Panel
    Friend WithEvents lLoftLarge As System.Windows.Forms.Label
    Friend WithEvents launch As System.Windows.Forms.Label
    Friend WithEvents lclubFace As System.Windows.Forms.Label
    Friend WithEvents lClubFaceLarge As System.Windows.Forms.Label
    Friend WithEvents lClubPath As System.Windows.Forms.Label
    Friend WithEvents lClubPathLarge As System.Windows.Forms.Label
    Friend WithEvents lAttack As System.Windows.Forms.Label
    Friend WithEvents lAttackLarge As System.Windows.Forms.Label
    Friend WithEvents lEffLoftLarge As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lBallPathLarge As System.Windows.Forms.Label
    Friend WithEvents picSmall As System.Windows.Forms.PictureBox
    Friend WithEvents picLarge As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Impact))
        Me.picLarge = New System.Windows.Forms.PictureBox()
        Me.lLoft = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lAttackAngle = New System.Windows.Forms.Label()
        Me.lPath = New System.Windows.Forms.Label()
        Me.lClubFaceAngle = New System.Windows.Forms.Label()
        Me.lEffLoft = New System.Windows.Forms.Label()
        Me.lEffLabel = New System.Windows.Forms.Label()
        Me.lBallPath = New System.Windows.Forms.Label()
        Me.panSmall = New System.Windows.Forms.Panel()
        Me.picSmall = New System.Windows.Forms.PictureBox()
        Me.panLarge = New System.Windows.Forms.Panel()
        Me.lBallPathLarge = New System.Windows.Forms.Label()
        Me.lEffLoftLarge = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lLoftLarge = New System.Windows.Forms.Label()
        Me.launch = New System.Windows.Forms.Label()
        Me.lclubFace = New System.Windows.Forms.Label()
        Me.lClubFaceLarge = New System.Windows.Forms.Label()
        Me.lClubPath = New System.Windows.Forms.Label()
        Me.lClubPathLarge = New System.Windows.Forms.Label()
        Me.lAttack = New System.Windows.Forms.Label()
        Me.lAttackLarge = New System.Windows.Forms.Label()
        CType(Me.picLarge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSmall.SuspendLayout()
        CType(Me.picSmall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLarge.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLarge
        '
        Me.picLarge.AccessibleDescription = Nothing
        Me.picLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.picLarge, "picLarge")
        Me.picLarge.BackgroundImage = Nothing
        Me.picLarge.Font = Nothing
        Me.picLarge.Image = My.Resources.Resource1.ImpactDriverSquare
        Me.picLarge.ImageLocation = Nothing
        Me.picLarge.Name = "picLarge"
        Me.picLarge.TabStop = False
        Me.picLarge.Tag = ".205"
        '
        'lLoft
        '
        Me.lLoft.AccessibleDescription = Nothing
        Me.lLoft.AccessibleName = Nothing
        resources.ApplyResources(Me.lLoft, "lLoft")
        Me.lLoft.BackColor = System.Drawing.Color.Black
        Me.lLoft.Font = Nothing
        Me.lLoft.ForeColor = System.Drawing.Color.Gainsboro
        Me.lLoft.Name = "lLoft"
        Me.lLoft.Tag = ""
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Black
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Name = "Label18"
        Me.Label18.Tag = ".647"
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Black
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Name = "Label17"
        Me.Label17.Tag = ".247"
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Black
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Name = "Label16"
        Me.Label16.Tag = ".647"
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Black
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Name = "Label15"
        '
        'lAttackAngle
        '
        Me.lAttackAngle.AccessibleDescription = Nothing
        Me.lAttackAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.lAttackAngle, "lAttackAngle")
        Me.lAttackAngle.BackColor = System.Drawing.Color.Black
        Me.lAttackAngle.ForeColor = System.Drawing.Color.Gainsboro
        Me.lAttackAngle.Name = "lAttackAngle"
        Me.lAttackAngle.Tag = ""
        '
        'lPath
        '
        Me.lPath.AccessibleDescription = Nothing
        Me.lPath.AccessibleName = Nothing
        resources.ApplyResources(Me.lPath, "lPath")
        Me.lPath.BackColor = System.Drawing.Color.Black
        Me.lPath.ForeColor = System.Drawing.Color.Gainsboro
        Me.lPath.Name = "lPath"
        Me.lPath.Tag = ""
        '
        'lClubFaceAngle
        '
        Me.lClubFaceAngle.AccessibleDescription = Nothing
        Me.lClubFaceAngle.AccessibleName = Nothing
        resources.ApplyResources(Me.lClubFaceAngle, "lClubFaceAngle")
        Me.lClubFaceAngle.BackColor = System.Drawing.Color.Black
        Me.lClubFaceAngle.ForeColor = System.Drawing.Color.Gainsboro
        Me.lClubFaceAngle.Name = "lClubFaceAngle"
        Me.lClubFaceAngle.Tag = ""
        '
        'lEffLoft
        '
        Me.lEffLoft.AccessibleDescription = Nothing
        Me.lEffLoft.AccessibleName = Nothing
        resources.ApplyResources(Me.lEffLoft, "lEffLoft")
        Me.lEffLoft.BackColor = System.Drawing.Color.Black
        Me.lEffLoft.ForeColor = System.Drawing.Color.Gainsboro
        Me.lEffLoft.Name = "lEffLoft"
        Me.lEffLoft.Tag = ""
        '
        'lEffLabel
        '
        Me.lEffLabel.AccessibleDescription = Nothing
        Me.lEffLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.lEffLabel, "lEffLabel")
        Me.lEffLabel.BackColor = System.Drawing.Color.Black
        Me.lEffLabel.Font = Nothing
        Me.lEffLabel.ForeColor = System.Drawing.Color.White
        Me.lEffLabel.Name = "lEffLabel"
        Me.lEffLabel.Tag = ".247"
        '
        'lBallPath
        '
        Me.lBallPath.AccessibleDescription = Nothing
        Me.lBallPath.AccessibleName = Nothing
        resources.ApplyResources(Me.lBallPath, "lBallPath")
        Me.lBallPath.BackColor = System.Drawing.Color.Black
        Me.lBallPath.Font = Nothing
        Me.lBallPath.ForeColor = System.Drawing.Color.Gainsboro
        Me.lBallPath.Name = "lBallPath"
        Me.lBallPath.Tag = ""
        '
        'panSmall
        '
        Me.panSmall.AccessibleDescription = Nothing
        Me.panSmall.AccessibleName = Nothing
        resources.ApplyResources(Me.panSmall, "panSmall")
        Me.panSmall.BackgroundImage = Nothing
        Me.panSmall.Controls.Add(Me.Label15)
        Me.panSmall.Controls.Add(Me.lBallPath)
        Me.panSmall.Controls.Add(Me.lClubFaceAngle)
        Me.panSmall.Controls.Add(Me.lPath)
        Me.panSmall.Controls.Add(Me.lEffLoft)
        Me.panSmall.Controls.Add(Me.lAttackAngle)
        Me.panSmall.Controls.Add(Me.lEffLabel)
        Me.panSmall.Controls.Add(Me.Label16)
        Me.panSmall.Controls.Add(Me.lLoft)
        Me.panSmall.Controls.Add(Me.Label17)
        Me.panSmall.Controls.Add(Me.Label18)
        Me.panSmall.Controls.Add(Me.picSmall)
        Me.panSmall.Font = Nothing
        Me.panSmall.Name = "panSmall"
        '
        'picSmall
        '
        Me.picSmall.AccessibleDescription = Nothing
        Me.picSmall.AccessibleName = Nothing
        resources.ApplyResources(Me.picSmall, "picSmall")
        Me.picSmall.BackgroundImage = Nothing
        Me.picSmall.Font = Nothing
        Me.picSmall.Image = My.Resources.Resource1.ImpactDriverSquare
        Me.picSmall.ImageLocation = Nothing
        Me.picSmall.Name = "picSmall"
        Me.picSmall.TabStop = False
        Me.picSmall.Tag = ".205"
        '
        'panLarge
        '
        Me.panLarge.AccessibleDescription = Nothing
        Me.panLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.panLarge, "panLarge")
        Me.panLarge.BackgroundImage = Nothing
        Me.panLarge.Controls.Add(Me.lBallPathLarge)
        Me.panLarge.Controls.Add(Me.lEffLoftLarge)
        Me.panLarge.Controls.Add(Me.Label7)
        Me.panLarge.Controls.Add(Me.lLoftLarge)
        Me.panLarge.Controls.Add(Me.launch)
        Me.panLarge.Controls.Add(Me.lclubFace)
        Me.panLarge.Controls.Add(Me.lClubFaceLarge)
        Me.panLarge.Controls.Add(Me.lClubPath)
        Me.panLarge.Controls.Add(Me.lClubPathLarge)
        Me.panLarge.Controls.Add(Me.lAttack)
        Me.panLarge.Controls.Add(Me.lAttackLarge)
        Me.panLarge.Controls.Add(Me.picLarge)
        Me.panLarge.Font = Nothing
        Me.panLarge.Name = "panLarge"
        '
        'lBallPathLarge
        '
        Me.lBallPathLarge.AccessibleDescription = Nothing
        Me.lBallPathLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.lBallPathLarge, "lBallPathLarge")
        Me.lBallPathLarge.BackColor = System.Drawing.Color.Black
        Me.lBallPathLarge.ForeColor = System.Drawing.Color.Gainsboro
        Me.lBallPathLarge.Name = "lBallPathLarge"
        Me.lBallPathLarge.Tag = ""
        '
        'lEffLoftLarge
        '
        Me.lEffLoftLarge.AccessibleDescription = Nothing
        Me.lEffLoftLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.lEffLoftLarge, "lEffLoftLarge")
        Me.lEffLoftLarge.BackColor = System.Drawing.Color.Black
        Me.lEffLoftLarge.ForeColor = System.Drawing.Color.Gainsboro
        Me.lEffLoftLarge.Name = "lEffLoftLarge"
        Me.lEffLoftLarge.Tag = ""
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Black
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        Me.Label7.Tag = ".247"
        '
        'lLoftLarge
        '
        Me.lLoftLarge.AccessibleDescription = Nothing
        Me.lLoftLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.lLoftLarge, "lLoftLarge")
        Me.lLoftLarge.BackColor = System.Drawing.Color.Black
        Me.lLoftLarge.ForeColor = System.Drawing.Color.Gainsboro
        Me.lLoftLarge.Name = "lLoftLarge"
        Me.lLoftLarge.Tag = ""
        '
        'launch
        '
        Me.launch.AccessibleDescription = Nothing
        Me.launch.AccessibleName = Nothing
        resources.ApplyResources(Me.launch, "launch")
        Me.launch.BackColor = System.Drawing.Color.Black
        Me.launch.ForeColor = System.Drawing.Color.White
        Me.launch.Name = "launch"
        Me.launch.Tag = ".247"
        '
        'lclubFace
        '
        Me.lclubFace.AccessibleDescription = Nothing
        Me.lclubFace.AccessibleName = Nothing
        resources.ApplyResources(Me.lclubFace, "lclubFace")
        Me.lclubFace.BackColor = System.Drawing.Color.Black
        Me.lclubFace.ForeColor = System.Drawing.Color.White
        Me.lclubFace.Name = "lclubFace"
        Me.lclubFace.Tag = ".647"
        '
        'lClubFaceLarge
        '
        Me.lClubFaceLarge.AccessibleDescription = Nothing
        Me.lClubFaceLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.lClubFaceLarge, "lClubFaceLarge")
        Me.lClubFaceLarge.BackColor = System.Drawing.Color.Black
        Me.lClubFaceLarge.ForeColor = System.Drawing.Color.Gainsboro
        Me.lClubFaceLarge.Name = "lClubFaceLarge"
        Me.lClubFaceLarge.Tag = ""
        '
        'lClubPath
        '
        Me.lClubPath.AccessibleDescription = Nothing
        Me.lClubPath.AccessibleName = Nothing
        resources.ApplyResources(Me.lClubPath, "lClubPath")
        Me.lClubPath.BackColor = System.Drawing.Color.Black
        Me.lClubPath.ForeColor = System.Drawing.Color.White
        Me.lClubPath.Name = "lClubPath"
        Me.lClubPath.Tag = ".647"
        '
        'lClubPathLarge
        '
        Me.lClubPathLarge.AccessibleDescription = Nothing
        Me.lClubPathLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.lClubPathLarge, "lClubPathLarge")
        Me.lClubPathLarge.BackColor = System.Drawing.Color.Black
        Me.lClubPathLarge.ForeColor = System.Drawing.Color.Gainsboro
        Me.lClubPathLarge.Name = "lClubPathLarge"
        Me.lClubPathLarge.Tag = ""
        '
        'lAttack
        '
        Me.lAttack.AccessibleDescription = Nothing
        Me.lAttack.AccessibleName = Nothing
        resources.ApplyResources(Me.lAttack, "lAttack")
        Me.lAttack.BackColor = System.Drawing.Color.Black
        Me.lAttack.ForeColor = System.Drawing.Color.White
        Me.lAttack.Name = "lAttack"
        '
        'lAttackLarge
        '
        Me.lAttackLarge.AccessibleDescription = Nothing
        Me.lAttackLarge.AccessibleName = Nothing
        resources.ApplyResources(Me.lAttackLarge, "lAttackLarge")
        Me.lAttackLarge.BackColor = System.Drawing.Color.Black
        Me.lAttackLarge.ForeColor = System.Drawing.Color.Gainsboro
        Me.lAttackLarge.Name = "lAttackLarge"
        Me.lAttackLarge.Tag = ""
        '
        'Impact
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.panSmall)
        Me.Controls.Add(Me.panLarge)
        Me.Font = Nothing
        Me.Name = "Impact"
        CType(Me.picLarge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSmall.ResumeLayout(False)
        CType(Me.picSmall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLarge.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
