''' <summary>
''' Shows the pages of a print document one under another. The document draws its own pages; one
''' that has none yet is asked to build itself first.
''' </summary>
Public Class PagePreview
    Inherits System.Windows.Forms.Panel
    Dim doc As C1.C1PrintDocument.C1PrintDocument

    Public Sub New()
        Me.AutoScroll = True
        Me.BackColor = Color.DimGray
    End Sub

    Public Property Document() As C1.C1PrintDocument.C1PrintDocument
        Get
            Return doc
        End Get
        Set(ByVal value As C1.C1PrintDocument.C1PrintDocument)
            doc = value
            If doc.Pages.Count = 0 Then doc.Generate()
            Me.Controls.Clear()
            Dim y As Integer = 10
            For Each p As C1.C1PrintDocument.Page In doc.Pages
                Dim pic As New PictureBox With {.Image = p.Image, .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(10, y + Me.AutoScrollPosition.Y)}
                Me.Controls.Add(pic)
                y += pic.Height + 10
            Next
        End Set
    End Property
End Class
