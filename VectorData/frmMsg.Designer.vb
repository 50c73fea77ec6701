<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsg
    Inherits System.Windows.Forms.Form

   Friend WithEvents lmsg As System.Windows.Forms.ListBox
    Friend WithEvents butClear As System.Windows.Forms.Button
    Private components As System.ComponentModel.IContainer

   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing Then
            If Not components Is Nothing Then
               components.Dispose()
            End If
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Me.lmsg = New System.Windows.Forms.ListBox()
        Me.butClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lmsg
        '
        Me.lmsg.FormattingEnabled = True
        Me.lmsg.Location = New System.Drawing.Point(8, 16)
        Me.lmsg.Name = "lmsg"
        Me.lmsg.Size = New System.Drawing.Size(284, 342)
        Me.lmsg.TabIndex = 0
        '
        'butClear
        '
        Me.butClear.Location = New System.Drawing.Point(113, 364)
        Me.butClear.Name = "butClear"
        Me.butClear.Size = New System.Drawing.Size(75, 23)
        Me.butClear.TabIndex = 1
        Me.butClear.Text = "Clear Msgs"
        Me.butClear.UseVisualStyleBackColor = True
        '
        'frmMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1, 1)
        Me.Controls.Add(Me.butClear)
        Me.Controls.Add(Me.lmsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(1000, 1000)
        Me.Name = "frmMsg"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Size 1,1"
        Me.ResumeLayout(False)

    End Sub
End Class
