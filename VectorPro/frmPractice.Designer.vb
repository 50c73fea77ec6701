<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPractice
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
        Me.cp = New cPractice.cPractice
        Me.SuspendLayout()
        '
        'cp
        '
        Me.cp.Current_Monitor = 2
        Me.cp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cp.Location = New System.Drawing.Point(0, 0)
        Me.cp.Margin = New System.Windows.Forms.Padding(0)
        Me.cp.Name = "cp"
        Me.cp.Size = New System.Drawing.Size(758, 522)
        Me.cp.TabIndex = 0
        Me.cp.TrackBarVisible = False
        '
        'frmPractice
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(758, 522)
        Me.Controls.Add(Me.cp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPractice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Practice Range"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cp As cPractice.cPractice
End Class
