Option Explicit On

Partial Class cShotSummary
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents picGraph As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.picGraph = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picGraph
        '
        Me.picGraph.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.picGraph.Location = New System.Drawing.Point(0, 0)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.Size = New System.Drawing.Size(700, 350)
        Me.picGraph.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGraph.TabIndex = 0
        Me.picGraph.TabStop = False
        '
        'cShotSummary
        '
        Me.Controls.Add(Me.picGraph)
        Me.Name = "cShotSummary"
        Me.Size = New System.Drawing.Size(700, 350)
        Me.ResumeLayout(False)

    End Sub

End Class
