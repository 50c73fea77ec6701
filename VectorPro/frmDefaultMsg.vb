''' <summary>
''' Yes/no prompt that writes its answer to the main form's TriggerDefault flag; SetRef must run
''' first, because both buttons use the stored form.
''' </summary>
Public Class frmDefaultMsg

    Dim fMain As Form1

    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
    End Sub

    Private Sub butYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butYes.Click
        fMain.TriggerDefault = True
        Me.Close()
    End Sub

    Private Sub butNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNo.Click
        fMain.TriggerDefault = False
        fMain.ShowDefaultTriggerMsg = False
        Me.Close()
    End Sub

End Class
