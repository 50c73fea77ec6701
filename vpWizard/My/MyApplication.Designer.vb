Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.vpWizard.Form3
        End Sub
    End Class
End Namespace
