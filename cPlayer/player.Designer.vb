Partial Class player
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents _viewer As LeadTools.WinForms.RasterImageViewer
    Friend WithEvents Player1 As AxLTMMLib.AxltmmPlayCtrl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim magnifyGlass1 As LeadTools.WinForms.RasterMagnifyGlass = New LeadTools.WinForms.RasterMagnifyGlass()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(player))
        Me._viewer = New LeadTools.WinForms.RasterImageViewer()
        Me.Player1 = New AxLTMMLib.AxltmmPlayCtrl
        CType(Me.Player1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_viewer
        '
        Me._viewer.AnimateFloater = True
        Me._viewer.AnimateRegion = True
        Me._viewer.AutoDisposeImages = True
        Me._viewer.AutoResetOffset = True
        Me._viewer.AutoResetScaleFactor = True
        Me._viewer.AutoResetScrollPosition = True
        Me._viewer.AutoScroll = True
        Me._viewer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._viewer.CenterMode = LeadTools.WinForms.RasterViewerCenterMode.None
        Me._viewer.DoubleBuffer = True
        Me._viewer.EnableKeyboard = False
        Me._viewer.FloaterImage = Nothing
        Me._viewer.FloaterPosition = New System.Drawing.Point(0, 0)
        Me._viewer.FloaterVisible = True
        Me._viewer.FrameColor = System.Drawing.Color.Black
        Me._viewer.FrameIsPartOfView = True
        Me._viewer.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._viewer.FrameShadowIsPartOfView = True
        Me._viewer.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me._viewer.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me._viewer.Image = Nothing
        Me._viewer.InteractiveMode = LeadTools.WinForms.RasterViewerInteractiveMode.None
        Me._viewer.InteractiveRegionCombineMode = LeadTools.RasterRegionCombineMode.Set
        Me._viewer.InteractiveRegionType = LeadTools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me._viewer.Location = New System.Drawing.Point(0, 0)
        magnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        magnifyGlass1.BorderColor = System.Drawing.Color.Black
        magnifyGlass1.BorderWidth = 1
        magnifyGlass1.Crosshair = LeadTools.WinForms.RasterMagnifyGlassCrosshair.Fine
        magnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        magnifyGlass1.CrosshairWidth = 1
        magnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        magnifyGlass1.ScaleFactor = 2.0!
        magnifyGlass1.Shape = LeadTools.WinForms.RasterMagnifyGlassShape.Ellipse
        magnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me._viewer.MagnifyGlass = magnifyGlass1
        Me._viewer.Name = "_viewer"
        Me._viewer.Offset = New System.Drawing.SizeF(0.0!, 0.0!)
        Me._viewer.RightAlignImage = False
        Me._viewer.ScaleFactor = 1.0!
        Me._viewer.Size = New System.Drawing.Size(341, 396)
        Me._viewer.SizeMode = LeadTools.WinForms.RasterViewerSizeMode.Fit
        Me._viewer.TabIndex = 55
        Me._viewer.Text = "rasterImageViewer1"
        '
        'Player1
        '
        Me.Player1.Location = New System.Drawing.Point(12, 285)
        Me.Player1.Name = "Player1"
        Me.Player1.OcxState = CType(resources.GetObject("Player1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Player1.Size = New System.Drawing.Size(341, 396)
        Me.Player1.TabIndex = 56
        '
        'player
        '
        Me.Controls.Add(Me._viewer)
        Me.Controls.Add(Me.Player1)
        Me.Name = "player"
        Me.Size = New System.Drawing.Size(341, 396)
        CType(Me.Player1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
