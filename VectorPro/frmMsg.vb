''' <summary>
''' Windows form that closes itself when butOkOptions is clicked; its load handler and SetRef,
''' taking a Form1, run no code.
''' </summary>
Public Class frmMsg
   Inherits System.Windows.Forms.Form

   Private Sub msg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

   End Sub

   Private Sub butOkOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOkOptions.Click
      Me.Close()
   End Sub 

   Public Sub SetRef(ByRef fm As Form1)
   End Sub

End Class
