''' <summary>
''' Print preview of a report: cPrint shows the pages of the document it is given. Refresh has the
''' document built again through its GenerateDocument event.
''' </summary>
Public Class frmPrint
    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        cPrint.Document.Generate()
        cPrint.Document = cPrint.Document
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
End Class
