''' <summary>
''' Dialog holding a main-form reference from SetRef; clicking OK simply closes it.
''' </summary>
Public Class frmFirmWareMsg
    Private fMain As Form1

    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Me.Close()

    End Sub
End Class
