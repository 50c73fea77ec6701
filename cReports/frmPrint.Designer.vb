<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cPrint = New PagePreview
        Me.panTools = New System.Windows.Forms.FlowLayoutPanel
        Me.butRefresh = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.panTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'cPrint
        '
        Me.cPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cPrint.Name = "cPrint"
        '
        'panTools
        '
        Me.panTools.Controls.Add(Me.butRefresh)
        Me.panTools.Controls.Add(Me.butClose)
        Me.panTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTools.Height = 32
        Me.panTools.Name = "panTools"
        '
        'butRefresh
        '
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(75, 25)
        Me.butRefresh.Text = "Refresh"
        '
        'butClose
        '
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 25)
        Me.butClose.Text = "Close"
        '
        'frmPrint
        '
        Me.ClientSize = New System.Drawing.Size(1110, 860)
        Me.Controls.Add(Me.cPrint)
        Me.Controls.Add(Me.panTools)
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Preview"
        Me.panTools.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents cPrint As PagePreview
    Friend WithEvents panTools As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
