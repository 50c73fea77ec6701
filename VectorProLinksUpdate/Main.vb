''' <summary>
''' Holds one private routine that shows a "hello" message box.
''' </summary>
Module Main

    Private Sub ShowHello()
        MsgBox("hello")

    End Sub

End Module
