Public Class frmRefresh
    Dim fMain As Form1

    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
        Me.Focus()
    End Sub

    Private Sub butNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNo.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the display and the grid as butReset does without the dialog; the database keeps
    ''' the shots.
    ''' </summary>
    Private Sub butYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butYes.Click
        fMain.ViewingSavedSession = False
        fMain.ClearData()
        Me.Close()
    End Sub

    ''' <summary>
    ''' butReset shows this dialog only while ShowRefreshMsg is "TRUE" or blank, so a checked box
    ''' ("FALSE") makes it clear at once from then on.
    ''' </summary>
    Private Sub chkWarn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWarn.CheckedChanged
        If chkWarn.Checked Then
            fMain.INI.WriteIniKeyValue(fMain.VectorProINI, "Shot", "ShowRefreshMsg", "FALSE")
        Else
            fMain.INI.WriteIniKeyValue(fMain.VectorProINI, "Shot", "ShowRefreshMsg", "TRUE")
        End If
    End Sub
End Class
