''' <summary>
''' Confirms deleting the last shot in the main form's shot grid and lets the user turn off future
''' prompts through the Shot/ShowDeleteMsg key in the program's INI file. SetRef must run before the
''' form loads, since Load reads that key through the stored main form.
''' </summary>
Public Class frmDel
    Dim fMain As Form1

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Public Sub SetRef(ByRef fm As Form1)
        fMain = fm
        Me.Focus()
    End Sub


    Private Sub butNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNo.Click
        Me.Close()
    End Sub

    Private Sub butYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butYes.Click
        If fMain.delShot.Enabled = False Then
            Exit Sub
        End If
        ' Selecting the final row makes the last shot the target; Val turns non-numeric label text
        ' into 0.
        fMain.grdShot.RowSel = fMain.grdShot.Rows.Count - 1
        fMain.DeleteLastShot(CInt(Val(fMain.lShotMaxCnt.Text)))


        Me.Close()
    End Sub

    Private Sub chkWarn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWarn.CheckedChanged
        If chkWarn.Checked Then
            fMain.INI.WriteIniKeyValue(fMain.VectorProINI, "Shot", "ShowDeleteMsg", "FALSE")
        Else
            fMain.INI.WriteIniKeyValue(fMain.VectorProINI, "Shot", "ShowDeleteMsg", "TRUE")
        End If
    End Sub

    Private Sub frmDel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim s As String = ""
        s = Me.fMain.INI.GetIniKeyValue(fMain.VectorProINI, "Shot", "ShowDeleteMsg", "")
        s = Trim(s)
        ' A missing or empty key counts as TRUE, so the checkbox starts unchecked unless the key
        ' holds another value.
        If s = "TRUE" Or s = "" Then
            Me.chkWarn.Checked = False
        Else
            Me.chkWarn.Checked = True
        End If

    End Sub
End Class
