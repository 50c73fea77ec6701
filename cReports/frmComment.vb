''' <summary>
''' Asks for the instructor's notes of reports 1 and 5. OK hands them to the report panel, which
''' closes this form and prints; Cancel closes it and prints nothing.
''' </summary>
Public Class frmComment
    Dim rpt As cReports

    Public Sub setRef(ByVal r As cReports)
        rpt = r
    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        rpt.Comment = txtComment.Text
        rpt.ShowGrd()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        rpt.ShowCancel()
    End Sub
End Class
