<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cReports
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cReports))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grdShotSubTotal = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grdShot = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cs = New cShotSummary.cShotSummary
        Me.picCompanyLogo = New System.Windows.Forms.PictureBox
        Me.picVectorPro = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.picShotReport = New System.Windows.Forms.PictureBox
        Me.picLessonSummary = New System.Windows.Forms.PictureBox
        Me.picShotSummary = New System.Windows.Forms.PictureBox
        Me.picPracticeRange = New System.Windows.Forms.PictureBox
        Me.picShotAnal = New System.Windows.Forms.PictureBox
        Me.butClose = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.picFittingReport = New System.Windows.Forms.PictureBox
        Me.PicFittingBack = New System.Windows.Forms.Label
        Me.ShotAnalBack = New System.Windows.Forms.Label
        Me.ShotSummaryBack = New System.Windows.Forms.Label
        Me.ShotReportBack = New System.Windows.Forms.Label
        Me.PracticeRangeBack = New System.Windows.Forms.Label
        Me.lessonSummaryBack = New System.Windows.Forms.Label
        Me.Doc = New C1.C1PrintDocument.C1PrintDocument
        Me.Panel1.SuspendLayout()
        CType(Me.grdShotSubTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVectorPro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picShotReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLessonSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picShotSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPracticeRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picShotAnal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFittingReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.grdShotSubTotal)
        Me.Panel1.Controls.Add(Me.grdShot)
        Me.Panel1.Controls.Add(Me.cs)
        Me.Panel1.Controls.Add(Me.picCompanyLogo)
        Me.Panel1.Controls.Add(Me.picVectorPro)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.picShotReport)
        Me.Panel1.Controls.Add(Me.picLessonSummary)
        Me.Panel1.Controls.Add(Me.picShotSummary)
        Me.Panel1.Controls.Add(Me.picPracticeRange)
        Me.Panel1.Controls.Add(Me.picShotAnal)
        Me.Panel1.Controls.Add(Me.butClose)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.picFittingReport)
        Me.Panel1.Controls.Add(Me.PicFittingBack)
        Me.Panel1.Controls.Add(Me.ShotAnalBack)
        Me.Panel1.Controls.Add(Me.ShotSummaryBack)
        Me.Panel1.Controls.Add(Me.ShotReportBack)
        Me.Panel1.Controls.Add(Me.PracticeRangeBack)
        Me.Panel1.Controls.Add(Me.lessonSummaryBack)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'grdShotSubTotal
        '
        Me.grdShotSubTotal.AccessibleDescription = Nothing
        Me.grdShotSubTotal.AccessibleName = Nothing
        resources.ApplyResources(Me.grdShotSubTotal, "grdShotSubTotal")
        Me.grdShotSubTotal.BackColor = System.Drawing.Color.White
        Me.grdShotSubTotal.BackgroundImage = Nothing
        Me.grdShotSubTotal.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdShotSubTotal.Name = "grdShotSubTotal"
        Me.grdShotSubTotal.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdShotSubTotal.ShowSort = False
        Me.grdShotSubTotal.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("grdShotSubTotal.Styles"))
        Me.grdShotSubTotal.Tag = "Loc 800, 446"
        Me.grdShotSubTotal.Tree.Column = 1
        '
        'grdShot
        '
        Me.grdShot.AccessibleDescription = Nothing
        Me.grdShot.AccessibleName = Nothing
        resources.ApplyResources(Me.grdShot, "grdShot")
        Me.grdShot.BackColor = System.Drawing.Color.White
        Me.grdShot.BackgroundImage = Nothing
        Me.grdShot.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdShot.Name = "grdShot"
        Me.grdShot.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdShot.ShowSort = False
        Me.grdShot.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("grdShot.Styles"))
        Me.grdShot.Tag = "loc 800, 450"
        Me.grdShot.Tree.Column = 1
        '
        'cs
        '
        Me.cs.AccessibleDescription = Nothing
        Me.cs.AccessibleName = Nothing
        resources.ApplyResources(Me.cs, "cs")
        Me.cs.BackGround_Image = Nothing
        Me.cs.BackgroundImage = Nothing
        Me.cs.DistanceUnit = cShotSummary.cShotSummary.Distance_Unit_Measurement.Yards
        Me.cs.Font = Nothing
        Me.cs.Graph_Image = Nothing
        Me.cs.imagePath = ""
        Me.cs.Max_Distance = 300
        Me.cs.MaxWidthDistance = 150
        Me.cs.Name = "cs"
        Me.cs.OutPutImageFileName = "Graph.bmp"
        Me.cs.PlotSize_Carry_Diameter = 6
        Me.cs.PlotSize_Total_Diameter = 4
        Me.cs.SetBaseImageFT = "GraphBaseFT.bmp"
        Me.cs.SetBaseImageMT = "GraphBaseMT.bmp"
        Me.cs.SetBaseImageYD = "GraphBaseYD.bmp"
        Me.cs.Tag = "loc 475, 485"
        '
        'picCompanyLogo
        '
        Me.picCompanyLogo.AccessibleDescription = Nothing
        Me.picCompanyLogo.AccessibleName = Nothing
        resources.ApplyResources(Me.picCompanyLogo, "picCompanyLogo")
        Me.picCompanyLogo.BackgroundImage = Nothing
        Me.picCompanyLogo.Font = Nothing
        Me.picCompanyLogo.ImageLocation = Nothing
        Me.picCompanyLogo.Name = "picCompanyLogo"
        Me.picCompanyLogo.TabStop = False
        '
        'picVectorPro
        '
        Me.picVectorPro.AccessibleDescription = Nothing
        Me.picVectorPro.AccessibleName = Nothing
        resources.ApplyResources(Me.picVectorPro, "picVectorPro")
        Me.picVectorPro.BackgroundImage = Nothing
        Me.picVectorPro.Font = Nothing
        Me.picVectorPro.ImageLocation = Nothing
        Me.picVectorPro.Name = "picVectorPro"
        Me.picVectorPro.TabStop = False
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'picShotReport
        '
        Me.picShotReport.AccessibleDescription = Nothing
        Me.picShotReport.AccessibleName = Nothing
        resources.ApplyResources(Me.picShotReport, "picShotReport")
        Me.picShotReport.BackColor = System.Drawing.Color.Black
        Me.picShotReport.BackgroundImage = Nothing
        Me.picShotReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picShotReport.Font = Nothing
        Me.picShotReport.ImageLocation = Nothing
        Me.picShotReport.Name = "picShotReport"
        Me.picShotReport.TabStop = False
        '
        'picLessonSummary
        '
        Me.picLessonSummary.AccessibleDescription = Nothing
        Me.picLessonSummary.AccessibleName = Nothing
        resources.ApplyResources(Me.picLessonSummary, "picLessonSummary")
        Me.picLessonSummary.BackColor = System.Drawing.Color.Black
        Me.picLessonSummary.BackgroundImage = Nothing
        Me.picLessonSummary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLessonSummary.Font = Nothing
        Me.picLessonSummary.ImageLocation = Nothing
        Me.picLessonSummary.Name = "picLessonSummary"
        Me.picLessonSummary.TabStop = False
        '
        'picShotSummary
        '
        Me.picShotSummary.AccessibleDescription = Nothing
        Me.picShotSummary.AccessibleName = Nothing
        resources.ApplyResources(Me.picShotSummary, "picShotSummary")
        Me.picShotSummary.BackColor = System.Drawing.Color.Black
        Me.picShotSummary.BackgroundImage = Nothing
        Me.picShotSummary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picShotSummary.Font = Nothing
        Me.picShotSummary.ImageLocation = Nothing
        Me.picShotSummary.Name = "picShotSummary"
        Me.picShotSummary.TabStop = False
        '
        'picPracticeRange
        '
        Me.picPracticeRange.AccessibleDescription = Nothing
        Me.picPracticeRange.AccessibleName = Nothing
        resources.ApplyResources(Me.picPracticeRange, "picPracticeRange")
        Me.picPracticeRange.BackColor = System.Drawing.Color.Black
        Me.picPracticeRange.BackgroundImage = Nothing
        Me.picPracticeRange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPracticeRange.Font = Nothing
        Me.picPracticeRange.ImageLocation = Nothing
        Me.picPracticeRange.Name = "picPracticeRange"
        Me.picPracticeRange.TabStop = False
        '
        'picShotAnal
        '
        Me.picShotAnal.AccessibleDescription = Nothing
        Me.picShotAnal.AccessibleName = Nothing
        resources.ApplyResources(Me.picShotAnal, "picShotAnal")
        Me.picShotAnal.BackColor = System.Drawing.Color.Black
        Me.picShotAnal.BackgroundImage = Nothing
        Me.picShotAnal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picShotAnal.Font = Nothing
        Me.picShotAnal.ImageLocation = Nothing
        Me.picShotAnal.Name = "picShotAnal"
        Me.picShotAnal.TabStop = False
        '
        'butClose
        '
        Me.butClose.AccessibleDescription = Nothing
        Me.butClose.AccessibleName = Nothing
        resources.ApplyResources(Me.butClose, "butClose")
        Me.butClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(43, Byte), Integer))
        Me.butClose.BackgroundImage = Nothing
        Me.butClose.ForeColor = System.Drawing.Color.White
        Me.butClose.Name = "butClose"
        Me.butClose.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'picFittingReport
        '
        Me.picFittingReport.AccessibleDescription = Nothing
        Me.picFittingReport.AccessibleName = Nothing
        resources.ApplyResources(Me.picFittingReport, "picFittingReport")
        Me.picFittingReport.BackColor = System.Drawing.Color.Black
        Me.picFittingReport.BackgroundImage = Nothing
        Me.picFittingReport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picFittingReport.Font = Nothing
        Me.picFittingReport.ImageLocation = Nothing
        Me.picFittingReport.Name = "picFittingReport"
        Me.picFittingReport.TabStop = False
        '
        'PicFittingBack
        '
        Me.PicFittingBack.AccessibleDescription = Nothing
        Me.PicFittingBack.AccessibleName = Nothing
        resources.ApplyResources(Me.PicFittingBack, "PicFittingBack")
        Me.PicFittingBack.BackColor = System.Drawing.Color.Black
        Me.PicFittingBack.Font = Nothing
        Me.PicFittingBack.Name = "PicFittingBack"
        '
        'ShotAnalBack
        '
        Me.ShotAnalBack.AccessibleDescription = Nothing
        Me.ShotAnalBack.AccessibleName = Nothing
        resources.ApplyResources(Me.ShotAnalBack, "ShotAnalBack")
        Me.ShotAnalBack.BackColor = System.Drawing.Color.Black
        Me.ShotAnalBack.Font = Nothing
        Me.ShotAnalBack.Name = "ShotAnalBack"
        '
        'ShotSummaryBack
        '
        Me.ShotSummaryBack.AccessibleDescription = Nothing
        Me.ShotSummaryBack.AccessibleName = Nothing
        resources.ApplyResources(Me.ShotSummaryBack, "ShotSummaryBack")
        Me.ShotSummaryBack.BackColor = System.Drawing.Color.Black
        Me.ShotSummaryBack.Font = Nothing
        Me.ShotSummaryBack.Name = "ShotSummaryBack"
        '
        'ShotReportBack
        '
        Me.ShotReportBack.AccessibleDescription = Nothing
        Me.ShotReportBack.AccessibleName = Nothing
        resources.ApplyResources(Me.ShotReportBack, "ShotReportBack")
        Me.ShotReportBack.BackColor = System.Drawing.Color.Black
        Me.ShotReportBack.Font = Nothing
        Me.ShotReportBack.Name = "ShotReportBack"
        '
        'PracticeRangeBack
        '
        Me.PracticeRangeBack.AccessibleDescription = Nothing
        Me.PracticeRangeBack.AccessibleName = Nothing
        resources.ApplyResources(Me.PracticeRangeBack, "PracticeRangeBack")
        Me.PracticeRangeBack.BackColor = System.Drawing.Color.Black
        Me.PracticeRangeBack.Font = Nothing
        Me.PracticeRangeBack.Name = "PracticeRangeBack"
        '
        'lessonSummaryBack
        '
        Me.lessonSummaryBack.AccessibleDescription = Nothing
        Me.lessonSummaryBack.AccessibleName = Nothing
        resources.ApplyResources(Me.lessonSummaryBack, "lessonSummaryBack")
        Me.lessonSummaryBack.BackColor = System.Drawing.Color.Black
        Me.lessonSummaryBack.Font = Nothing
        Me.lessonSummaryBack.Name = "lessonSummaryBack"
        '
        'Doc
        '
        Me.Doc.C1DPageSettings = "color:True;landscape:True;margins:100,100,100,100;papersize:850,1100,TABlAHQAdABlAHIALAAgADgALgA1AHgAMQAxACAAaQBuAC4A"
        Me.Doc.ColumnSpacingStr = "0.5in"
        Me.Doc.ColumnSpacingUnit.DefaultType = True
        Me.Doc.ColumnSpacingUnit.UnitValue = "0.5in"
        Me.Doc.DefaultUnit = C1.C1PrintDocument.UnitTypeEnum.Twip
        Me.Doc.DocumentName = ""
        Me.Doc.Tag = Nothing
        Me.Doc.UIStrings.Content = CType(resources.GetObject("Doc.UIStrings.Content"), String())
        '
        'cReports
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Panel1)
        Me.Font = Nothing
        Me.Name = "cReports"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdShotSubTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVectorPro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picShotReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLessonSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picShotSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPracticeRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picShotAnal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFittingReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picFittingReport As System.Windows.Forms.PictureBox
    Friend WithEvents Doc As C1.C1PrintDocument.C1PrintDocument
    Friend WithEvents PicFittingBack As System.Windows.Forms.Label
    Friend WithEvents ShotAnalBack As System.Windows.Forms.Label
    Friend WithEvents picShotAnal As System.Windows.Forms.PictureBox
    Friend WithEvents picVectorPro As System.Windows.Forms.PictureBox
    Friend WithEvents picCompanyLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picShotSummary As System.Windows.Forms.PictureBox
    Friend WithEvents ShotSummaryBack As System.Windows.Forms.Label
    Friend WithEvents cs As cShotSummary.cShotSummary
    Friend WithEvents grdShot As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents picShotReport As System.Windows.Forms.PictureBox
    Friend WithEvents ShotReportBack As System.Windows.Forms.Label
    Friend WithEvents PracticeRangeBack As System.Windows.Forms.Label
    Friend WithEvents picPracticeRange As System.Windows.Forms.PictureBox
    Friend WithEvents picLessonSummary As System.Windows.Forms.PictureBox
    Friend WithEvents lessonSummaryBack As System.Windows.Forms.Label
    Friend WithEvents grdShotSubTotal As C1.Win.C1FlexGrid.C1FlexGrid

End Class
