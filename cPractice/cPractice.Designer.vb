<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cPractice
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
        Me.components = New System.ComponentModel.Container
        Dim RasterMagnifyGlass1 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Me.lPracticeInfo = New System.Windows.Forms.Label
        Me.picOvr = New Leadtools.WinForms.RasterImageViewer
        Me.tBar = New System.Windows.Forms.TrackBar
        Me.lClose = New System.Windows.Forms.Label
        Me.lMin = New System.Windows.Forms.Label
        Me.lTitle = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.openDiag = New System.Windows.Forms.OpenFileDialog
        Me.fsw = New System.IO.FileSystemWatcher
        Me.fswPractice = New System.IO.FileSystemWatcher
        Me.picOvr.SuspendLayout()
        CType(Me.tBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fsw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswPractice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lPracticeInfo
        '
        Me.lPracticeInfo.AutoSize = True
        Me.lPracticeInfo.BackColor = System.Drawing.Color.White
        Me.lPracticeInfo.Font = New System.Drawing.Font("Verdana", 14.25!)
        Me.lPracticeInfo.ForeColor = System.Drawing.Color.Red
        Me.lPracticeInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lPracticeInfo.Location = New System.Drawing.Point(383, 8)
        Me.lPracticeInfo.Name = "lPracticeInfo"
        Me.lPracticeInfo.Size = New System.Drawing.Size(0, 23)
        Me.lPracticeInfo.TabIndex = 263
        '
        'picOvr
        '
        Me.picOvr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picOvr.AnimateFloater = True
        Me.picOvr.AnimateRegion = True
        Me.picOvr.AutoDisposeImages = True
        Me.picOvr.AutoResetOffset = True
        Me.picOvr.AutoResetScaleFactor = True
        Me.picOvr.AutoResetScrollPosition = True
        Me.picOvr.AutoScroll = True
        Me.picOvr.BackColor = System.Drawing.SystemColors.Control
        Me.picOvr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picOvr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.picOvr.CenterMode = Leadtools.WinForms.RasterViewerCenterMode.None
        Me.picOvr.Controls.Add(Me.tBar)
        Me.picOvr.Controls.Add(Me.lClose)
        Me.picOvr.Controls.Add(Me.lMin)
        Me.picOvr.Controls.Add(Me.lTitle)
        Me.picOvr.DoubleBuffer = True
        Me.picOvr.EnableKeyboard = False
        Me.picOvr.FloaterImage = Nothing
        Me.picOvr.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.picOvr.FloaterVisible = True
        Me.picOvr.FrameColor = System.Drawing.Color.Black
        Me.picOvr.FrameIsPartOfView = True
        Me.picOvr.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.picOvr.FrameShadowIsPartOfView = True
        Me.picOvr.FrameShadowSize = New System.Drawing.SizeF(0, 0)
        Me.picOvr.FrameSize = New System.Drawing.SizeF(0, 0)
        Me.picOvr.Image = Nothing
        Me.picOvr.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.picOvr.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.picOvr.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.None
        Me.picOvr.Location = New System.Drawing.Point(0, 0)
        RasterMagnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass1.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.BorderWidth = 1
        RasterMagnifyGlass1.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.CrosshairWidth = 1
        RasterMagnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass1.ScaleFactor = CType(2, Double)
        RasterMagnifyGlass1.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.Ellipse
        RasterMagnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me.picOvr.MagnifyGlass = RasterMagnifyGlass1
        Me.picOvr.Name = "picOvr"
        Me.picOvr.Offset = New System.Drawing.SizeF(0, 0)
        Me.picOvr.RightAlignImage = False
        Me.picOvr.ScaleFactor = CType(1, Double)
        Me.picOvr.Size = New System.Drawing.Size(758, 522)
        Me.picOvr.SizeMode = Leadtools.WinForms.RasterViewerSizeMode.Normal
        Me.picOvr.TabIndex = 258
        Me.picOvr.Text = "RasterImageViewer1"
        '
        'tBar
        '
        Me.tBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.tBar.Location = New System.Drawing.Point(0, 0)
        Me.tBar.Maximum = 100
        Me.tBar.Name = "tBar"
        Me.tBar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tBar.Size = New System.Drawing.Size(45, 522)
        Me.tBar.TabIndex = 260
        Me.tBar.Visible = False
        '
        'lClose
        '
        Me.lClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lClose.AutoSize = True
        Me.lClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lClose.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lClose.Location = New System.Drawing.Point(701, 4)
        Me.lClose.Margin = New System.Windows.Forms.Padding(0)
        Me.lClose.Name = "lClose"
        Me.lClose.Size = New System.Drawing.Size(16, 15)
        Me.lClose.TabIndex = 259
        Me.lClose.Text = "X"
        Me.lClose.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lClose.Visible = False
        '
        'lMin
        '
        Me.lMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lMin.AutoSize = True
        Me.lMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lMin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lMin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lMin.Location = New System.Drawing.Point(685, 4)
        Me.lMin.Margin = New System.Windows.Forms.Padding(0)
        Me.lMin.Name = "lMin"
        Me.lMin.Size = New System.Drawing.Size(16, 15)
        Me.lMin.TabIndex = 258
        Me.lMin.Text = "_"
        Me.lMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lMin.Visible = False
        '
        'lTitle
        '
        Me.lTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lTitle.AutoSize = True
        Me.lTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lTitle.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lTitle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lTitle.Location = New System.Drawing.Point(532, 14)
        Me.lTitle.Name = "lTitle"
        Me.lTitle.Size = New System.Drawing.Size(181, 25)
        Me.lTitle.TabIndex = 257
        Me.lTitle.Text = "practice range"
        Me.lTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'openDiag
        '
        Me.openDiag.FileName = "OpenDiag"
        Me.openDiag.Filter = "Images|*.jpg;*.gif;*.bmp|All files|*.*"
        '
        'fsw
        '
        Me.fsw.EnableRaisingEvents = True
        Me.fsw.Filter = "VectorPro.ini"
        Me.fsw.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fsw.SynchronizingObject = Me
        '
        'fswPractice
        '
        Me.fswPractice.EnableRaisingEvents = True
        Me.fswPractice.Filter = "practice.bmp"
        Me.fswPractice.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswPractice.SynchronizingObject = Me
        '
        'cPractice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lPracticeInfo)
        Me.Controls.Add(Me.picOvr)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "cPractice"
        Me.Size = New System.Drawing.Size(758, 522)
        Me.picOvr.ResumeLayout(False)
        Me.picOvr.PerformLayout()
        CType(Me.tBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fsw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswPractice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents picOvr As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents lTitle As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents openDiag As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lPracticeInfo As System.Windows.Forms.Label
    Friend WithEvents lClose As System.Windows.Forms.Label
    Friend WithEvents lMin As System.Windows.Forms.Label
    Friend WithEvents fsw As System.IO.FileSystemWatcher
    Friend WithEvents fswPractice As System.IO.FileSystemWatcher
    Friend WithEvents tBar As System.Windows.Forms.TrackBar

End Class
