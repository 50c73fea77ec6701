Public Class Form1

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Dim vpParent As Integer
    ''' <summary>
    ''' Each click makes a new cTextJpn and walks the child windows of vpParent again, replacing any
    ''' captions that match.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim JpnDisp As New cTextJpn
        JpnDisp.SetTextJpn(vpParent)

    End Sub
End Class
