<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDMsg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.butClear = New System.Windows.Forms.Button
        Me.lmsg = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'butClear
        '
        Me.butClear.Location = New System.Drawing.Point(117, 360)
        Me.butClear.Name = "butClear"
        Me.butClear.Size = New System.Drawing.Size(75, 23)
        Me.butClear.TabIndex = 3
        Me.butClear.Text = "Clear Msgs"
        Me.butClear.UseVisualStyleBackColor = True
        '
        'lmsg
        '
        Me.lmsg.FormattingEnabled = True
        Me.lmsg.Location = New System.Drawing.Point(12, 12)
        Me.lmsg.Name = "lmsg"
        Me.lmsg.Size = New System.Drawing.Size(284, 342)
        Me.lmsg.TabIndex = 2
        '
        'frmDMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(315, 413)
        Me.Controls.Add(Me.butClear)
        Me.Controls.Add(Me.lmsg)
        Me.Name = "frmDMsg"
        Me.Text = "Main"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butClear As System.Windows.Forms.Button
    Friend WithEvents lmsg As System.Windows.Forms.ListBox
End Class
