''' <summary>
''' Confirms a session deletion for the user form: SetRef stores that form, and Yes disables both
''' buttons, runs its deleteSession, re-enables its delete button and closes.
''' </summary>
Public Class frmDelSession
    Dim fMain As frmUser

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetRef(ByRef fm As frmUser)
        fMain = fm
        Me.Focus()
    End Sub


    Private Sub butNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNo.Click
        Me.Close()
    End Sub

    Private Sub butYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butYes.Click
        butYes.Enabled = False
        butNo.Enabled = False
        fMain.deleteSession()
        fMain.butDelSession.Enabled = True
        Me.Close()
    End Sub

End Class
