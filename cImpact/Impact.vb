''' <summary>
''' Shows a golf impact readout. Each measurement setter writes display text to a small-layout label
''' and its large-layout twin, and keeps a numeric string in each label's Tag. Show_Data and
''' Show_Japanese decide whether numbers, direction words or both appear, and which language the
''' words come from. They are read at the moment a value is assigned, so they must be set before the
''' values. DrawLines later reads the Tags back, loads a driver or iron picture that matches the
''' face angle, and draws angle lines and ball images onto the picture for the current SizeMode.
''' Reset returns every value to the "---" placeholder and redraws.
''' </summary>
Public Class Impact
    ''' <summary>
    ''' Driver and iron pictures for an open, closed or square face. Show_Club_Image maps each
    ''' member to a resource image, and DrawLines picks one from the sign of the face angle and from
    ''' UseDriverImage.
    ''' </summary>
    Public Enum Images
        Driver_Open = 1
        Driver_Closed = 2
        Driver_Square = 3
        Iron_Open = 4
        Iron_Closed = 5
        Iron_Square = 6
    End Enum
    ''' <summary>
    ''' Label format read by the AttackAngle, ClubPath and ClubFaceAngle setters when a value is
    ''' assigned; it does not reformat text already shown.
    ''' </summary>
    Public Enum ShowData
        NumbersOnly = 0
        NumbersAndText = 1
        TextOnly = 2
    End Enum
    ''' <summary>
    ''' Holds a ShowData value.
    ''' </summary>
    Dim Show_Text As Integer = ShowData.TextOnly
    ''' <summary>
    ''' When True, DrawLines shows the driver pictures; otherwise it shows the iron pictures.
    ''' </summary>
    Private Use_DriverImage As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Property UseDriverImage() As Boolean
        Get
            Return Use_DriverImage
        End Get
        Set(ByVal value As Boolean)
            Use_DriverImage = value
        End Set
    End Property
    ''' <summary>
    ''' When True, direction words come from ResourceJPN instead of the English literals; like
    ''' Show_Data, it affects only values assigned afterwards.
    ''' </summary>
    Private Jpn As Boolean = False
    Property Show_Japanese() As Boolean
        Get
            Return Jpn
        End Get
        Set(ByVal value As Boolean)
            Jpn = value
        End Set
    End Property


    ''' <summary>
    ''' Loads the same picture into both picture boxes so that either SizeMode shows a matching
    ''' club. A value outside the enum matches no case and leaves both images as they were.
    ''' </summary>
    Public Sub Show_Club_Image(ByVal ClubImage As Images)
        Select Case ClubImage
            Case Images.Driver_Open
                picLarge.Image = My.Resources.Resource1.ImpactDriverOpen
                picSmall.Image = My.Resources.Resource1.ImpactDriverOpen
            Case Images.Driver_Closed
                picLarge.Image = My.Resources.Resource1.ImpactDriverClosed
                picSmall.Image = My.Resources.Resource1.ImpactDriverClosed
            Case Images.Driver_Square
                picLarge.Image = My.Resources.Resource1.ImpactDriverSquare
                picSmall.Image = My.Resources.Resource1.ImpactDriverSquare
            Case Images.Iron_Open
                picLarge.Image = My.Resources.Resource1.ImpactIronOpen
                picSmall.Image = My.Resources.Resource1.ImpactIronOpen
            Case Images.Iron_Closed
                picLarge.Image = My.Resources.Resource1.ImpactIronClosed
                picSmall.Image = My.Resources.Resource1.ImpactIronClosed
            Case Images.Iron_Square
                picLarge.Image = My.Resources.Resource1.ImpactIronSquare
                picSmall.Image = My.Resources.Resource1.ImpactIronSquare
        End Select
    End Sub

    ''' <summary>
    ''' Besides storing the mode, the setter toggles the effective launch labels; values already on
    ''' screen keep their old format until they are set again.
    ''' </summary>
    Property Show_Data() As ShowData
        Get
            Return Show_Text
        End Get
        Set(ByVal value As ShowData)
            Show_Text = value
            ' In TextOnly mode the effective launch labels are hidden, and every other mode shows them.
            If Show_Text = ShowData.TextOnly Then
                lEffLabel.Visible = False
                lEffLoft.Visible = False
                Label7.Visible = False
                lEffLoftLarge.Visible = False
            Else
                lEffLabel.Visible = True
                lEffLoft.Visible = True
                Label7.Visible = True
                lEffLoftLarge.Visible = True
            End If
        End Set
    End Property
    Property ShowText() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' The Tag keeps the caller's raw string, which DrawLines reads, while Text gets the formatted
    ''' form. The "---" placeholder is stored unchanged in both, and Val reads it as 0 when drawing.
    ''' </summary>
    Property AttackAngle() As String
        Get
            Return lAttackAngle.Tag
        End Get
        Set(ByVal value As String)
            If value = "---" Then
                lAttackAngle.Text = value
                lAttackLarge.Text = value
                lAttackAngle.Tag = value
                lAttackLarge.Tag = value
                Exit Property
            End If
            lAttackAngle.Tag = value
            lAttackLarge.Tag = value
            ' Val reads the leading number and gives 0 for text it cannot parse, so unreadable
            ' input is treated as zero. NumbersOnly drops the sign: "-2.5" and "2.5" both show
            ' 2.5, and the direction survives only in Tag.
            Select Case Show_Text
                Case ShowData.NumbersOnly
                    lAttackAngle.Text = Math.Abs(Val(value))
                    lAttackLarge.Text = Math.Abs(Val(value))
                Case ShowData.TextOnly
                    Dim f As Double = Val(value)
                    ' A value of exactly 0 falls through to the last branch and also reads "Up".
                    If f > 0 Then
                        lAttackAngle.Text = IIf(Not Jpn, "Up", My.Resources.ResourceJPN.up)
                        lAttackLarge.Text = lAttackAngle.Text
                    ElseIf f < 0 Then
                        lAttackAngle.Text = IIf(Not Jpn, "Down", My.Resources.ResourceJPN.down)
                        lAttackLarge.Text = lAttackAngle.Text
                    Else
                        lAttackAngle.Text = IIf(Not Jpn, "Up", My.Resources.ResourceJPN.up)
                        lAttackLarge.Text = lAttackAngle.Text
                    End If
                Case ShowData.NumbersAndText
                    Dim f As Double = Val(value)
                    If f > 0 Then
                        ' Example: "-3.2" shows "3.2 Down", and "0" shows "0 Up".
                        lAttackAngle.Text = Math.Abs(Val(value)) & " " & IIf(Not Jpn, "Up", My.Resources.ResourceJPN.up) ' "up"
                        lAttackLarge.Text = lAttackAngle.Text
                    ElseIf f < 0 Then
                        lAttackAngle.Text = Math.Abs(Val(value)) & " " & IIf(Not Jpn, "Down", My.Resources.ResourceJPN.down) ' "down"
                        lAttackLarge.Text = lAttackAngle.Text
                    Else
                        lAttackAngle.Text = Math.Abs(Val(value)) & " " & IIf(Not Jpn, "Up", My.Resources.ResourceJPN.up) ' "up"
                        lAttackLarge.Text = lAttackAngle.Text
                    End If
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the negated value held in Tag, so assigning "4" and reading it back gives
    ''' "-4".
    ''' </summary>
    Property ClubPath() As String
        Get
            Return lPath.Tag
        End Get
        Set(ByVal value As String)
            If value = "---" Then
                lPath.Text = value
                lClubPathLarge.Text = value
                lPath.Tag = value
                lClubPathLarge.Tag = value
                Exit Property
            End If
            ' Str puts a leading space before non-negative numbers, so input "-3" is stored as "
            ' 3" in Tag and in the NumbersOnly text. After negation, a negative f means the caller
            ' passed a positive path: "4" becomes "-4" and reads "Inside to Out".
            value = Str(-1 * Val(value))
            lPath.Tag = value
            lClubPathLarge.Tag = value
            Select Case Show_Text
                Case ShowData.NumbersOnly
                    lPath.Text = value
                    lClubPathLarge.Text = value
                Case ShowData.TextOnly
                    Dim f As Double = Val(value)
                    If f < 0 Then
                        lPath.Text = IIf(Not Jpn, "Inside to Out", My.Resources.ResourceJPN.InSideToOut)
                        lClubPathLarge.Text = lPath.Text
                    ElseIf f > 0 Then
                        lPath.Text = IIf(Not Jpn, "Outside to In", My.Resources.ResourceJPN.OutSideToIn)
                        lClubPathLarge.Text = lPath.Text
                    Else
                        lPath.Text = IIf(Not Jpn, "Straight", My.Resources.ResourceJPN.Straight)
                        lClubPathLarge.Text = lPath.Text
                    End If
                Case ShowData.NumbersAndText
                    Dim f As Double = Val(value)
                    If f < 0 Then
                        ' The signed number and degree sign go on the first line and the word on
                        ' the second; input "4" gives "-4", the degree sign, a line break, then
                        ' "Inside to Out".
                        lPath.Text = value & My.Resources.Resource1.Degree & vbCrLf & IIf(Not Jpn, "Inside to Out", My.Resources.ResourceJPN.InSideToOut)
                        lClubPathLarge.Text = lPath.Text
                    ElseIf f > 0 Then
                        lPath.Text = value & My.Resources.Resource1.Degree & vbCrLf & IIf(Not Jpn, "Outside to In", My.Resources.ResourceJPN.OutSideToIn)
                        lClubPathLarge.Text = lPath.Text
                    Else
                        lPath.Text = value & My.Resources.Resource1.Degree & vbCrLf & IIf(Not Jpn, "Straight", My.Resources.ResourceJPN.Straight)
                        lClubPathLarge.Text = lPath.Text
                    End If
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Uses the same negate-and-store scheme as ClubPath, so the getter also returns the negated
    ''' value. DrawLines reads this Tag both for the face lines and for choosing the open, closed or
    ''' square picture.
    ''' </summary>
    Property ClubFaceAngle() As String
        Get
            Return lClubFaceAngle.Tag
        End Get
        Set(ByVal value As String)
            If value = "---" Then
                lClubFaceAngle.Text = value
                lClubFaceLarge.Text = value
                lClubFaceLarge.Tag = value
                lClubFaceAngle.Tag = value
                Exit Property
            End If
            ' Example: input "2" is stored as "-2" and reads "Closed face"; input "-1.5" is stored
            ' as " 1.5" and reads "Open face"; exactly 0 reads "Square".
            value = Str(-1 * Val(value))
            lClubFaceAngle.Tag = value
            lClubFaceLarge.Tag = value
            Select Case Show_Text
                Case ShowData.NumbersOnly
                    lClubFaceAngle.Text = value
                    lClubFaceLarge.Text = value
                Case ShowData.TextOnly
                    Dim f As Double = Val(value)
                    If f > 0 Then
                        lClubFaceAngle.Text = IIf(Not Jpn, "Open face", My.Resources.ResourceJPN.ClubFaceOpen)
                        lClubFaceLarge.Text = lClubFaceAngle.Text
                    ElseIf f < 0 Then
                        lClubFaceAngle.Text = IIf(Not Jpn, "Closed face", My.Resources.ResourceJPN.ClubFaceClosed)
                        lClubFaceLarge.Text = lClubFaceAngle.Text
                    Else
                        lClubFaceAngle.Text = IIf(Not Jpn, "Square", My.Resources.ResourceJPN.ClubFaceSquare)
                        lClubFaceLarge.Text = lClubFaceAngle.Text
                    End If
                Case ShowData.NumbersAndText
                    Dim f As Double = Val(value)
                    If f > 0 Then
                        lClubFaceAngle.Text = value & vbCrLf & IIf(Not Jpn, "Open face", My.Resources.ResourceJPN.ClubFaceOpen)
                        lClubFaceLarge.Text = lClubFaceAngle.Text
                    ElseIf f < 0 Then
                        lClubFaceAngle.Text = value & vbCrLf & IIf(Not Jpn, "Closed face", My.Resources.ResourceJPN.ClubFaceClosed)
                        lClubFaceLarge.Text = lClubFaceAngle.Text
                    Else
                        lClubFaceAngle.Text = value & vbCrLf & IIf(Not Jpn, "Square", My.Resources.ResourceJPN.ClubFaceSquare)
                        lClubFaceLarge.Text = lClubFaceAngle.Text
                    End If
            End Select
        End Set
    End Property
    ''' <summary>
    ''' The getter returns Text rather than Tag, so after a reset it gives "---" back.
    ''' </summary>
    Property LaunchAngle() As String
        Get
            Return lLoft.Text
        End Get
        Set(ByVal value As String)
            ' For "---" the Tag becomes 0 instead of the placeholder, so DrawLines draws the
            ' launch line at 0 degrees.
            If value = "---" Then
                lLoft.Text = value
                lLoftLarge.Text = value
                lLoft.Tag = 0
                lLoftLarge.Tag = 0
            Else
                lLoft.Text = value
                lLoftLarge.Text = value
                lLoft.Tag = value
                lLoftLarge.Tag = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter and DrawLines both read the small label's Tag; numeric values are written only to
    ''' that Tag, not to the large label's.
    ''' </summary>
    Property BallPath() As String
        Get
            Return lBallPath.Tag
        End Get
        Set(ByVal value As String)
            If value = "---" Then
                lBallPath.Text = value
                lBallPathLarge.Text = value
                lBallPath.Tag = value
                lBallPathLarge.Tag = value
                Exit Property
            End If
            lBallPath.Tag = value
            Dim f As Double = Val(value)
            ' Comparisons are strict, so anything from -0.5 to 0.5 counts as Center and shows the
            ' word without a number. Examples: "0.4" gives "Center", "-0.7" gives "-0.7 Pull",
            ' "1.2" gives "1.2 Push".
            If f < -0.5 Then
                lBallPath.Text = value & IIf(Not Jpn, " Pull", " " & My.Resources.ResourceJPN.Pull)
                lBallPathLarge.Text = lBallPath.Text
            ElseIf f > 0.5 Then
                lBallPath.Text = value & IIf(Not Jpn, " Push", " " & My.Resources.ResourceJPN.Push)
                lBallPathLarge.Text = lBallPath.Text
            Else
                lBallPath.Text = IIf(Not Jpn, "Center", My.Resources.ResourceJPN.Center)
                lBallPathLarge.Text = lBallPath.Text
            End If
        End Set
    End Property
    ''' <summary>
    ''' 0 selects the small layout and 1 the large one; DrawLines reads this to choose which picture
    ''' box to draw on.
    ''' </summary>
    Private Size_Mode As Integer = 0
    Property SizeMode() As Integer
        Get
            Return Size_Mode
        End Get
        Set(ByVal value As Integer)
            ' Only 0 and 1 are acted on. Any other value is ignored and leaves Size_Mode, panel
            ' visibility and control size unchanged. Mode 0 shows panSmall at 337 by 190; mode 1
            ' shows panLarge at 608 by 296.
            Select Case value
                Case 0
                    Size_Mode = value
                    panLarge.Visible = False
                    panSmall.Visible = True
                    panSmall.BringToFront()
                    Me.Width = 337
                    Me.Height = 190
                Case 1
                    Size_Mode = value
                    panLarge.Visible = True
                    panLarge.BringToFront()
                    panSmall.Visible = False
                    Me.Width = 608
                    Me.Height = 296
            End Select
        End Set
    End Property
    ''' <summary>
    ''' For numbers only the text changes. DrawLines does not read these labels, so this value has
    ''' no effect on the drawing.
    ''' </summary>
    Property Effective_LaunchAngle() As String
        Get
            Return lEffLoft.Text
        End Get
        Set(ByVal value As String)
            If value = "---" Then
                lEffLoft.Text = value
                lEffLoftLarge.Text = value
                lEffLoft.Tag = value
                lEffLoftLarge.Tag = value
            Else
                lEffLoft.Text = value
                lEffLoftLarge.Text = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Turns the stored Tags into line endpoints on circles around two centres: (299, 143) for the
    ''' side view with launch and attack, and (299, 368) for the top view with ball path, club path
    ''' and face. Long lines use radius b = 160, and the short arms for loft and face use s = 71.
    ''' Screen y grows downward, so angles just under 360 degrees point up and to the right.
    ''' </summary>
    Sub DrawLines()
        Dim Radial, RadialR, RadialL As Double
        Dim ClubFaceRadialR, ClubFaceRadialL, AttackRadial, BallRadial As Double
        Dim b As Integer = 160
        Dim s As Integer = 71
        Dim RadiusMid As Integer = 53
        Dim X As Integer = 299
        Dim Y As Integer = 368
        Dim ClubPathRadial As Double
        Dim CenterX As Integer = 299
        Dim CenterY As Integer = 367 - 224
        Dim xpos, xposR, xposL, xposAttack, xposBall, xposClubPath, xPosClubR, xPosClubL As Integer
        Dim ypos, yposR, yposL, yposAttack, yposBall, yposClubPath, yPosClubR, yPosClubL As Integer
        ' Example: loft "12" gives 348 degrees. x = 160 × 0.978 + 299 ≈ 455.5, which rounds to
        ' 456; y = 160 × -0.208 + 143 + 4 ≈ 113.7, which rounds to 114. The line rises to the
        ' right. The L and R angles sit 87 and 88 degrees to either side, so the short arms stand
        ' nearly perpendicular to it.
        Radial = (360 - Val(lLoft.Tag)) * Math.PI / 180
        RadialL = (360 - Val(lLoft.Tag) - 87) * Math.PI / 180
        RadialR = (360 - Val(lLoft.Tag) + 88) * Math.PI / 180
        ' Path and face Tags hold negated input, so subtracting the path Tag restores the caller's
        ' sign. Path 4 is stored as -4 and drawn at 184 degrees, ending near (139, 357). The
        ' attack Tag is raw: attack 3 gives 177 degrees, ending near (139, 151).
        ClubPathRadial = (180 + -1 * Val(lPath.Tag)) * Math.PI / 180
        AttackRadial = (180 + -1 * Val(lAttackAngle.Tag)) * Math.PI / 180
        BallRadial = (360 - -1 * Val(lBallPath.Tag)) * Math.PI / 180
        ' The face arms sit at 360 plus the negated face value, offset by -86 and +88 degrees, so
        ' they cross the top-view centre almost at right angles to the face direction.
        ClubFaceRadialL = (360 + Val(lClubFaceAngle.Tag) - 86) * Math.PI / 180
        ClubFaceRadialR = (360 + Val(lClubFaceAngle.Tag) + 88) * Math.PI / 180
        '============================================================================
        xpos = CInt(b * Math.Cos(Radial) + CenterX)
        ypos = CInt(b * Math.Sin(Radial) + CenterY + 4)
        xposL = CInt(s * Math.Cos(RadialL) + CenterX)
        yposL = CInt(s * Math.Sin(RadialL) + CenterY)
        xposR = CInt(s * Math.Cos(RadialR) + CenterX)
        yposR = CInt(s * Math.Sin(RadialR) + CenterY)
        xposAttack = CInt(b * Math.Cos(AttackRadial) + CenterX)
        yposAttack = CInt(b * Math.Sin(AttackRadial) + CenterY)
        '=============================================================================
        xposBall = CInt(b * Math.Cos(BallRadial) + X)
        yposBall = CInt(b * Math.Sin(BallRadial) + Y)
        xPosClubL = CInt(s * Math.Cos(ClubFaceRadialL) + X)
        yPosClubL = CInt(s * Math.Sin(ClubFaceRadialL) + Y)
        xPosClubR = CInt(s * Math.Cos(ClubFaceRadialR) + X)
        yPosClubR = CInt(s * Math.Sin(ClubFaceRadialR) + Y)
        xposClubPath = CInt(b * Math.Cos(ClubPathRadial) + X)
        yposClubPath = CInt(b * Math.Sin(ClubPathRadial) + Y)
        '=============================================================================
        Dim P As New Pen(Color.GreenYellow, 2)
        Dim B2 As New SolidBrush(Color.GreenYellow)
        If Size_Mode = 0 Then
            ' Tag holds the negated input, so f is the sign the caller passed in. As in the large
            ' layout and the text labels, a positive f picks the Closed image and a negative one Open.
            Dim f As Double = -1 * Val(lClubFaceAngle.Tag)
            If f > 0 Then
                If Use_DriverImage Then
                    Show_Club_Image(Images.Driver_Closed)
                Else
                    Show_Club_Image(Images.Iron_Closed)
                End If
            ElseIf f < 0 Then
                If Use_DriverImage Then
                    Show_Club_Image(Images.Driver_Open)
                Else
                    Show_Club_Image(Images.Iron_Open)
                End If
            Else
                If Use_DriverImage Then
                    Show_Club_Image(Images.Driver_Square)
                Else
                    Show_Club_Image(Images.Iron_Square)
                End If
            End If
            ' The Graphics is created after Show_Club_Image, so the drawing lands on the bitmap
            ' that was just assigned. Each ball image is 80 px wide and centred 160 px right of
            ' its centre; only its y follows the computed endpoint.
            Dim g2 As Graphics = Graphics.FromImage(picSmall.Image)

            ' Small 7-pixel dots mark the two centres the lines start from.
            g2.FillEllipse(B2, X, Y - 4, 7, 7)
            g2.FillEllipse(B2, CenterX, CenterY, 7, 7)
            g2.DrawImage(My.Resources.Resource1.GolfBall, b + X - 40, yposBall - 40, 80, 80)
            g2.DrawImage(My.Resources.Resource1.GolfBall, b + CenterX - 40, ypos - 40, 80, 80)
            g2.DrawLine(P, CenterX + 4, CenterY + 4, xpos, ypos)
            g2.DrawLine(P, CenterX + 2, CenterY + 4, xposL, yposL)
            g2.DrawLine(P, CenterX + 4, CenterY + 4, xposR, yposR)
            g2.DrawLine(P, CenterX + 4, CenterY + 4, xposAttack, yposAttack)
            g2.DrawLine(P, X + 4, Y, xposBall, yposBall)
            g2.DrawLine(P, X + 4, Y, xposClubPath, yposClubPath)
            g2.DrawLine(P, X + 2, Y, xPosClubL, yPosClubL)
            g2.DrawLine(P, X + 4, Y, xPosClubR, yPosClubR)
            g2.Dispose()
        Else
            ' As in the small layout, a negative f picks the Open image and a positive one Closed.
            Dim f As Double = -1 * Val(lClubFaceAngle.Tag)
            If f < 0 Then
                If Use_DriverImage Then
                    Show_Club_Image(Images.Driver_Open)
                Else
                    Show_Club_Image(Images.Iron_Open)
                End If
            ElseIf f > 0 Then
                If Use_DriverImage Then
                    Show_Club_Image(Images.Driver_Closed)
                Else
                    Show_Club_Image(Images.Iron_Closed)
                End If
            Else
                If Use_DriverImage Then
                    Show_Club_Image(Images.Driver_Square)
                Else
                    Show_Club_Image(Images.Iron_Square)
                End If
            End If

            ' Uses the same endpoints as the small layout, with 1 or 2 pixel nudges on some starts
            ' and ends.
            Dim g2 As Graphics = Graphics.FromImage(picLarge.Image)
            g2.FillEllipse(B2, X, Y - 2, 7, 7)
            g2.FillEllipse(B2, CenterX, CenterY - 2, 7, 7)
            g2.DrawImage(My.Resources.Resource1.GolfBall, b + X - 40, yposBall - 40, 80, 80)
            g2.DrawImage(My.Resources.Resource1.GolfBall, b + CenterX - 40, ypos - 40, 80, 80)
            g2.DrawLine(P, CenterX + 4, CenterY + 4 - 2, xpos, ypos - 2)
            g2.DrawLine(P, CenterX + 4, CenterY + 4, xposL, yposL)
            g2.DrawLine(P, CenterX + 4, CenterY + 4, xposR + 2, yposR)
            g2.DrawLine(P, CenterX + 4, CenterY + 2, xposAttack, yposAttack + 2)
            g2.DrawLine(P, X + 4, Y + 2, xposBall, yposBall + 1)
            g2.DrawLine(P, X + 4, Y + 1, xposClubPath, yposClubPath + 1)
            g2.DrawLine(P, X + 4, Y + 4, xPosClubL, yPosClubL)
            g2.DrawLine(P, X + 4, Y + 4, xPosClubR + 1, yPosClubR)
            g2.Dispose()
        End If
        P.Dispose()
        B2.Dispose()
    End Sub
    ''' <summary>
    ''' Refreshes first, then sets each value to the placeholder. Val("---") is 0 and LaunchAngle
    ''' stores a Tag of 0, so the final DrawLines draws every line at its zero angle and, with a
    ''' face of 0, shows the Square picture.
    ''' </summary>
    Sub Reset()
        Me.Refresh()
        AttackAngle = "---"
        BallPath = "---"
        ClubPath = "---"
        Effective_LaunchAngle = "---"
        LaunchAngle = "---"
        ClubFaceAngle = "---"
        DrawLines()
    End Sub
End Class
