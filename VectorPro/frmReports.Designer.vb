<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReports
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
        Me.cReports1 = New cReports.cReports
        Me.SuspendLayout()
        '
        'cReports1
        '
        Me.cReports1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cReports1.Location = New System.Drawing.Point(0, 0)
        Me.cReports1.Name = "cReports1"
        Me.cReports1.Size = New System.Drawing.Size(640, 470)
        Me.cReports1.TabIndex = 0
        '
        'frmReports
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 470)
        Me.Controls.Add(Me.cReports1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reports"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cReports1 As cReports.cReports
End Class
