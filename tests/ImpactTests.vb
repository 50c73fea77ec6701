Imports Xunit

Public Class ImpactTests
    Private Shared Function Find(ByVal parent As Control, ByVal name As String) As Control
        Return parent.Controls.Find(name, True)(0)
    End Function

    Private Shared Function LineNear(ByVal img As Bitmap, ByVal x As Integer, ByVal y As Integer) As Boolean
        For dx As Integer = -1 To 1
            For dy As Integer = -1 To 1
                If img.GetPixel(x + dx, y + dy).ToArgb() = Color.GreenYellow.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub DrawsTheLinesForTheAnglesGivenAndShowsTheirValues()
        Dim v As New cImpact.Impact()
        v.Show_Data = cImpact.Impact.ShowData.NumbersAndText
        v.SizeMode = 0
        v.LaunchAngle = "12"
        v.AttackAngle = "-3"
        v.ClubPath = "2"
        v.ClubFaceAngle = "1.5"
        v.BallPath = "4"
        v.DrawLines()
        Dim img As Bitmap = CType(CType(Find(v, "picSmall"), PictureBox).Image, Bitmap)
        ' The launch line runs from the pivot (303, 147) to (456, 114) for 12 degrees: its middle is
        ' drawn, and the point where a flat launch would pass stays blank.
        Assert.True(LineNear(img, 379, 130))
        Assert.False(LineNear(img, 379, 147))
        Assert.Equal("12", Find(v, "lLoft").Text)
        Assert.Equal("3 Down", Find(v, "lAttackAngle").Text)
        Assert.Equal("-2°" & vbCrLf & "Inside to Out", Find(v, "lPath").Text)
        Assert.Equal("-1.5" & vbCrLf & "Closed face", Find(v, "lClubFaceAngle").Text)
        Assert.Equal("4 Push", Find(v, "lBallPath").Text)
        ' In Japanese a ball path within half a degree of straight is labelled as centred too.
        v.Show_Japanese = True
        v.BallPath = "0.3"
        Assert.Equal("Center", Find(v, "lBallPath").Text)
    End Sub
End Class
