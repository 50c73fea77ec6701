''' <summary>
''' Collects text messages in a list box: AddMsg appends each one in arrival order and the clear
''' button empties the list.
''' </summary>
Public Class frmDMsg

    Dim fMain As Form1

    Public Sub SetRef(ByRef fm As Form1, Optional ByVal SetTab As Integer = 0)
        fMain = fm


    End Sub

    Private Sub butClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClear.Click
        lmsg.Items.Clear()
    End Sub

    Public Sub AddMsg(ByVal msg As String)
        lmsg.Items.Add(msg)

    End Sub
   
End Class
