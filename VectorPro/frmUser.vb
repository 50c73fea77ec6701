' Manages golf students stored in a Jet database: finding them by name, loading and saving their
' details, loading a saved session's shots into the main form, deleting sessions or whole students
' with their files, and editing the activity and item trees kept in lookup tables. NameID maps
' each entry of cmbResults to a tCustomer ID, and fMain.uNameID carries the current student's ID
' between methods, with 0 meaning a new student. SetRef must run before Load, because Load and
' nearly every handler read fMain. Each database method opens its own connection with the same
' connection string and closes it before returning.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Threading

Public Class frmUser
  Dim fMain As Form1
  ''' <summary>
  ''' Parallel to cmbResults.Items: entry i holds the tCustomer ID of item i. It has 1001 slots (0
  ''' to 1000) and FindCustomers stops after 1000 rows, so at most slots 0 to 999 are filled;
  ''' unfilled slots stay 0.
  ''' </summary>
  Dim NameID(1000) As Integer

  ''' <summary>
  ''' Set by every item-tree edit and by the activity-tree add and delete menus. butSaveItem calls
  ''' SaveTree, which rewrites both lookup tables, only when this is True.
  ''' </summary>
  Dim CboItemChangedFlag As Boolean = False
  Dim CboActChangedFlag As Boolean = False

  ''' <summary>
  ''' Stores the main form used by every other method, then shows the requested tab.
  ''' tabMain_SelectedIndexChanged maps 0 to the student fields, 1 to the activity tree and 2 to the
  ''' item tree.
  ''' </summary>
  Sub SetRef(ByRef fm As VectorPro.Form1, Optional ByVal SetTab As Integer = 0)
    fMain = fm

    Me.Focus()
    tabMain.SelectTab(SetTab)
  End Sub

#Region "Sub Stuff..."

  Private Sub frmUser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

  End Sub
  Private Sub frmUser_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

  End Sub

  ''' <summary>
  ''' Pushes the handedness to the two profiles on fMain, to fMain.Hand and to fMain.vd. Callers
  ''' pass the English strings, and any value other than "Right-handed" is treated as left-handed.
  ''' </summary>
  Private Sub setHandIni(ByVal hand As String)

    fMain.profileFitting.Right_Hand = IIf(hand = "Right-handed", True, False)
    fMain.ProfileInstruction.Right_Hand = IIf(hand = "Right-handed", True, False)

    fMain.Hand = hand

    If hand = "Right-handed" Then
      fMain.vd.Set_Hand(VectorData.vData.Hand.Right_Hand)
    Else
      fMain.vd.Set_Hand(VectorData.vData.Hand.Left_Hand)
    End If

  End Sub
  ''' <summary>
  ''' Fills cmbResults with students whose Name contains the search text and fills NameID in step.
  ''' Example: "mi" becomes the pattern "%mi%", which matches "Smith"; an empty search box gives
  ''' "%%", which matches every non-null name.
  ''' </summary>
  Private Sub FindCustomers()
    Try

      Dim C24 As OleDb.OleDbConnection
      C24 = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & System.Windows.Forms.Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                                              "User ID=Admin; Jet OLEDB:System Database=" & System.Windows.Forms.Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

      Dim Comm24 As OleDb.OleDbCommand
      Dim dr As OleDb.OleDbDataReader
      Dim icnt As Integer

      ' Re-zeroes every slot, so an ID from an earlier search never lines up with a new item.
      ReDim NameID(1000)
      ' OleDb binds "?" placeholders by position, so the parameter name "@Name" has no effect on
      ' the match.
      Comm24 = New OleDb.OleDbCommand("SELECT * FROM tCustomer where Name Like ? ", C24)
      Comm24.Parameters.AddWithValue("@Name", "%" & txtSearch.Text & "%")

      Comm24.Connection.Open()
      dr = Comm24.ExecuteReader(CommandBehavior.Default) 'Use the command to get the data stream

      cmbResults.Items.Clear()


      While dr.Read
        icnt = icnt + 1
        cmbResults.Items.Add(dr("Name"))
        ' The item was just added, so Count - 1 is its index, which keeps NameID(i) aligned with
        ' item i.
        NameID(cmbResults.Items.Count - 1) = dr("ID")
        If icnt = 1000 Then Exit While
      End While

      ' Setting SelectedIndex from -1 (left by Clear) to 0 raises SelectedIndexChanged, so
      ' CustomerChanged loads the first match straight away.
      If cmbResults.Items.Count > 0 Then
        grpStudentInfo.Enabled = True
        grpGolfer.Enabled = True
        cmbResults.SelectedIndex = 0

      Else
        ' With no match a placeholder item is added and selected. That also runs CustomerChanged
        ' with NameID(0), which the ReDim left at 0, so fMain.uNameID becomes 0 and a later OK
        ' inserts a new student.
        If System.Globalization.CultureInfo.CurrentUICulture.Name <> "ja-JP" Then
          cmbResults.Items.Add("No Match ...")
        Else
          cmbResults.Items.Add(My.Resources.JapaneseRes.NoMatch & " ...")

        End If
        cmbResults.SelectedIndex = 0
      End If

      dr.Close()
      C24.Close()
    Catch ex As Exception
      MsgBox("Error: FindCustomer: " & vbCrLf & vbCrLf & ex.Message)
    End Try
  End Sub
  Private Sub butFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFind.Click
    FindCustomers()
  End Sub
  ''' <summary>
  ''' Loads the student picked in cmbResults: fills the detail fields and the hand radio buttons
  ''' from tCustomer, then lists that student's distinct session names. The ID is also kept in
  ''' fMain.uNameID, which butOk_Click, butViewSession_Click, deleteSession and deleteStudent read
  ''' afterwards.
  ''' </summary>
  Private Sub CustomerChanged()
    Try

      Dim C24 As OleDb.OleDbConnection
      Dim Comm24 As OleDb.OleDbCommand
      Dim dr As OleDb.OleDbDataReader

      fMain.uNameID = NameID(cmbResults.SelectedIndex)
      C24 = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & System.Windows.Forms.Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                                              "User ID=Admin; Jet OLEDB:System Database=" & System.Windows.Forms.Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

      Comm24 = New OleDb.OleDbCommand("SELECT * FROM tCustomer where ID = " & NameID(cmbResults.SelectedIndex) & " ", C24)

      Comm24.Connection.Open()
      dr = Comm24.ExecuteReader(CommandBehavior.Default)

      ' Me.Tag holds the same ID as fMain.uNameID.
      Me.Tag = NameID(cmbResults.SelectedIndex)

      Dim Hand As String = ""
      While dr.Read
        txtName.Text = dr("Name").ToString
        txtAddr.Text = dr("Address").ToString
        txtCity.Text = dr("city").ToString
        cmbState.Text = dr("StateProvince").ToString
        txtZip.Text = dr("zip").ToString
        txtPhone.Text = dr("phone").ToString
        txtEmail.Text = dr("email").ToString

        ' A null hand column, like any text other than the two known values, selects Right-handed.
        If Not dr.IsDBNull(dr.GetOrdinal("hand")) Then
          Hand = dr("hand")
        Else
          Hand = "Right-handed"
        End If

        Select Case Hand
          Case "Right-handed" : radRightHanded.Checked = True
          Case "Left-handed" : radleftHanded.Checked = True
          Case Else
            radRightHanded.Checked = True
        End Select
      End While
      dr.Close()

      ' The first reader is closed before the command text changes and the same command is
      ' executed again on the reopened connection.
      Comm24.Connection.Close()
      ' Ordering is by the session-name text. Names built in butSaveItem_Click begin with
      ' MM/dd/yyyy, so they sort by month first; for example "12/01/2020 Practice" comes before
      ' "01/15/2021 Practice".
      Comm24.CommandText = "SELECT DISTINCT SessionName" & _
                             " FROM tShotData" & _
                             " WHERE (((fk_tCustomer)= " & NameID(cmbResults.SelectedIndex) & "))" & _
                             "  ORDER BY SessionName DESC;"

      Comm24.Connection.Open()
      dr = Comm24.ExecuteReader(CommandBehavior.Default)

      cmbSession.Items.Clear()
      While dr.Read
        cmbSession.Items.Add(dr("SessionName"))
      End While

      dr.Close()
      C24.Close()

      ' Preselects the first listed session for butViewSession_Click and deleteSession, which both
      ' read cmbSession.Text.
      If cmbSession.Items.Count > 0 Then cmbSession.SelectedIndex = 0

    Catch ex As SystemException
      MsgBox("Error: " & ex.Message & vbCrLf & ex.StackTrace)
    End Try
  End Sub
  Private Sub cmbResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResults.SelectedIndexChanged
    CustomerChanged()
  End Sub

  ''' <summary>
  ''' Rebuilds both trees from the database, then selects the nodes that match fMain's current
  ''' activity and item. Activity matching looks only at top-level nodes. Item matching looks only
  ''' at child nodes, and the first match in category order wins.
  ''' </summary>
  Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Cursor = Cursors.WaitCursor
    txtName.Focus()

    loadTree()

    Dim selectFlag As Boolean = False
    For i As Integer = 0 To TreeSkill.Nodes.Count - 1
      If fMain.lActivity.Text = TreeSkill.Nodes(i).Text Then
        TreeSkill.SelectedNode = TreeSkill.Nodes(i)
        selectFlag = True
        Exit For
      End If
    Next

    ' The flag is reset and reused to leave the nested item search once a match is found.
    selectFlag = False
    Dim itemCnt As Integer = treeItem.GetNodeCount(False)
    Dim rootNode As String
    Dim objNodeListCollection As TreeNodeCollection
    Dim objNodeCount As Integer

    For i As Integer = 0 To itemCnt - 1

      rootNode = treeItem.Nodes.Item(i).Text
      objNodeListCollection = treeItem.Nodes.Item(i).Nodes
      objNodeCount = objNodeListCollection.Count

      If objNodeCount > 0 Then

        For j As Integer = 0 To objNodeCount - 1
          If fMain.txtItem.Text = objNodeListCollection.Item(j).Text Then
            treeItem.SelectedNode = objNodeListCollection.Item(j)
            selectFlag = True
            Exit For
          End If
        Next
        ' The inner Exit For leaves only the child loop; this test also leaves the category loop.
        If selectFlag Then Exit For
      End If

    Next

    Me.Cursor = Cursors.Default
  End Sub
  ''' <summary>
  ''' Loads the chosen session into the main form. It counts the rows, reads them in ID order into
  ''' fMain.sShotData (shot n at index n), adds each one to fMain's grid with AddRow, then shows
  ''' shot 1, closes this form and sets fMain's activity and item labels from the first row.
  ''' </summary>
  Private Sub butViewSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butViewSession.Click

    ' Without a session name there is nothing to load, and the main display is left untouched.
    If cmbSession.Text = "" Then Exit Sub
    Me.Cursor = Cursors.WaitCursor
    fMain.resetDisplay(True, True)

    fMain.ViewingSavedSession = True
    Dim C26 As OleDb.OleDbConnection = Nothing
    Try
      Dim SkillName As String = ""
      Dim ItemName As String = ""
      Dim strHand As String
      ' strHand is only the displayed label; it uses the Japanese resource under ja-JP.
      If radRightHanded.Checked Then
        Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
          Case "ja-JP" : strHand = My.Resources.JapaneseRes.RightHanded
          Case Else
            strHand = "Right-handed"
        End Select
      Else
        Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
          Case "ja-JP" : strHand = My.Resources.JapaneseRes.LeftHanded
          Case Else
            strHand = "Left-handed"
        End Select
      End If

      Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
        Case "ja-JP" : fMain.lCustName.Text = My.Resources.JapaneseRes.Student & ": " & txtName.Text & "  (" & strHand & ")"
        Case Else
          fMain.lCustName.Text = "Student: " & txtName.Text & "  (" & strHand & ")"
      End Select

      fMain.uName = txtName.Text

      'Get the connection strings to the database
      C26 = New OleDb.OleDbConnection( _
                          "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                          System.Windows.Forms.Application.StartupPath & _
                          "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                          "User ID=Admin; Jet OLEDB:System Database=" & _
                          System.Windows.Forms.Application.StartupPath & _
                          "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

      Dim Comm24 As OleDb.OleDbCommand
      Dim ShotRec As System.Data.OleDb.OleDbDataReader

      Dim strsql26 As String
      Dim recCnt As Integer

      strsql26 = "SELECT * FROM tshotdata" & _
                " WHERE fk_tCustomer = " & fMain.uNameID & _
                " AND SessionName = '" & cmbSession.Text.Replace("'", "''") & _
                "' order by ID"

      Comm24 = New OleDb.OleDbCommand("select count(*) from tshotdata where fk_tCustomer = " & fMain.uNameID & _
                                      " AND SessionName = '" & cmbSession.Text.Replace("'", "''") & "'", C26)

      Comm24.Connection.Open()
      ShotRec = Comm24.ExecuteReader(CommandBehavior.Default)
      ShotRec.Read()
      recCnt = ShotRec(0)
      ShotRec.Close()

      Comm24.CommandText = strsql26

      ShotRec = Comm24.ExecuteReader(CommandBehavior.Default)

      'Read the customer in from the ShotData Table
      fMain.CurrentShortNbr = 1

      ' The flag is set only here, before the loop. The first row clears it at once, and with
      ' recCnt = 5 the other test also matches on row 4, because 4 + 1 = 5.
      fMain.loadingDataFlag = True
      While ShotRec.Read

        '------------------
        'get project info
        If fMain.CurrentShortNbr = 1 Then

          ' The activity is the text after the first space, so "03/14/2021 Putting Drill" gives
          ' "Putting Drill". A name with no space gives InStr = 0, and Mid then returns the whole
          ' name.
          SkillName = Mid(ShotRec("SessionName"), InStr(ShotRec("SessionName"), " ") + 1)
          ItemName = ShotRec("Driver")
          fMain.uNameID = ShotRec("fk_tCustomer")
          ' Student files live in VideoPath & "\StudentFiles" & ID with no separator before the
          ' ID, e.g. "\StudentFiles42" for ID 42. Dir$ returns an empty string when that folder is
          ' missing, so it is created.
          If (Dir$(fMain.CVideo.VideoPath & "\StudentFiles" & fMain.uNameID, FileAttribute.Directory) = vbNullString) Then
            MkDir(fMain.CVideo.VideoPath & "\StudentFiles" & fMain.uNameID)
          End If

          fMain.StudentPath = fMain.CVideo.VideoPath & "\StudentFiles" & fMain.uNameID

        End If
        '------------------

        fMain.CurrSessionName = ShotRec("SessionName")

        'Reset the shot dimension
        ReDim Preserve fMain.sShotData(fMain.CurrentShortNbr + 1)

        'Read Fields from Data
        fMain.sShotData(fMain.CurrentShortNbr).backSpin = ShotRec("Back_Spin")
        ' sShotData keeps raw database values; index 0 is never filled here, and the ReDim
        ' Preserve above keeps earlier shots while adding one spare slot past the current one.
        fMain.sShotData(fMain.CurrentShortNbr).ballspeed = ShotRec("Ball_Speed")
        fMain.sShotData(fMain.CurrentShortNbr).carryDist = ShotRec("Down_Range")
        fMain.sShotData(fMain.CurrentShortNbr).carryOffline = ShotRec("Off_Line")
        fMain.sShotData(fMain.CurrentShortNbr).clubspeed = ShotRec("Club_Speed")
        fMain.sShotData(fMain.CurrentShortNbr).launchAngle = ShotRec("Launch")
        fMain.sShotData(fMain.CurrentShortNbr).effectiveLaunchAngle = ShotRec("EffectiveLaunch")
        fMain.sShotData(fMain.CurrentShortNbr).recID = ShotRec("ID")
        fMain.sShotData(fMain.CurrentShortNbr).score = ShotRec("launchEfficiency")
        fMain.sShotData(fMain.CurrentShortNbr).sideAngle = ShotRec("Side_Angle")
        fMain.sShotData(fMain.CurrentShortNbr).sideSpin = ShotRec("Side_Spin")
        fMain.sShotData(fMain.CurrentShortNbr).TotalDist = ShotRec("Total_Distance")
        fMain.sShotData(fMain.CurrentShortNbr).TotalOffLine = ShotRec("Total_OffLine")
        fMain.sShotData(fMain.CurrentShortNbr).descendingAngle = ShotRec("DescendingAngle")
        fMain.sShotData(fMain.CurrentShortNbr).roll = ShotRec("Roll")
        ' Only file names are stored in the row; they are resolved against StudentPath, which was
        ' set from the first row.
        fMain.sShotData(fMain.CurrentShortNbr).videoFile = fMain.StudentPath & _
                                                            "\" & ShotRec("videofile")
        fMain.sShotData(fMain.CurrentShortNbr).BallFile = fMain.StudentPath & _
                                                            "\" & ShotRec("BallFile")
        fMain.sShotData(fMain.CurrentShortNbr).flightTime = ShotRec("FlightTime")
        fMain.sShotData(fMain.CurrentShortNbr).AnnotationFlagFile = ShotRec("AnnotationFlagFile")
        fMain.sShotData(fMain.CurrentShortNbr).AnnotationVideoFile = ShotRec("AnnotationVideoFile")
        fMain.sShotData(fMain.CurrentShortNbr).clubPath = ShotRec("ClubPath")
        fMain.sShotData(fMain.CurrentShortNbr).clubAttack = ShotRec("ClubAttack")
        fMain.sShotData(fMain.CurrentShortNbr).clubFaceAngle = ShotRec("ClubFace")
        fMain.sShotData(fMain.CurrentShortNbr).TotalSpin = ShotRec("Total_Spin")
        ' offline and carryOffline are both read from Off_Line.
        fMain.sShotData(fMain.CurrentShortNbr).offline = ShotRec("Off_Line")
        fMain.sShotData(fMain.CurrentShortNbr).maxHeight = ShotRec("MaxHeight")
        fMain.sShotData(fMain.CurrentShortNbr).Item = ShotRec("item")

        'Average Data Calc

        fMain.CalcAvg()

        If fMain.CurrentShortNbr + 1 = recCnt Or fMain.CurrentShortNbr = 1 Then fMain.loadingDataFlag = False

        ' The grid gets display values: speeds and distances go through fMain.Convert with their
        ' UnitType, other values pass through Val, and MaxHeight is formatted to one decimal
        ' place.
        fMain.AddRow(ShotRec("item"), ShotRec("shot_nbr"), Val(ShotRec("launchEfficiency")), fMain.Convert(Val(ShotRec("Ball_Speed")), Form1.UnitType.Speed, False), Val(ShotRec("Launch")), Val(ShotRec("Total_Spin")), Val(ShotRec("Back_Spin")), Val(ShotRec("Side_Spin")), Val(ShotRec("Side_Angle")), fMain.Convert(Val(ShotRec("Club_Speed")), Form1.UnitType.Speed, False), fMain.Convert(Val(ShotRec("Down_Range")), Form1.UnitType.Distance, False), fMain.Convert(Val(ShotRec("Off_Line")), Form1.UnitType.Distance, False), Val(ShotRec("FlightTime")), fMain.Convert(Val(ShotRec("Total_Distance")), Form1.UnitType.Distance, False), Format(fMain.Convert(Val(ShotRec("MaxHeight")), Form1.UnitType.Distance, False), "0.0"), ShotRec("Date_Created"), Val(ShotRec("ClubAttack")), Val(ShotRec("ClubFace")), Val(ShotRec("ClubPath")), Val(ShotRec("Total_OffLine")), fMain.Convert(Val(ShotRec("Roll")), Form1.UnitType.Distance, False), Val(ShotRec("DescendingAngle")), False, 0)

        '------------------
        'Read next record
        fMain.CurrentShortNbr = fMain.CurrentShortNbr + 1
      End While

      ShotRec.Close()
      Comm24.Connection.Close()

      ' After the loop CurrentShortNbr is one past the last shot, so 5 rows leave it at 6 and
      ' lShotMaxCnt shows 5.
      fMain.NavigateShots(1)

      fMain.lShotCnt.Text = 1
      fMain.lShotMaxCnt.Text = fMain.CurrentShortNbr - 1

      fMain.grdShotClick(2)

      fMain.grdShot.Row = 2 '1st row with impact data.
      fMain.grdShot.Col = 1 '2nd column

      fMain.grdShot.TopRow = 1 'Reset TopRow...

      ' Close does not end this method; the lines after it still run and update fMain.
      Me.Close()

      Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
        Case "ja-JP" : fMain.SkillEng = "Activity:" : fMain.litem.Text = My.Resources.JapaneseRes.lItem2 : fMain.lSkill.Text = My.Resources.JapaneseRes.lSkill2
        Case Else
          fMain.litem.Text = "Item:" : fMain.SkillEng = "Activity:" : fMain.lSkill.Text = "Activity:"
      End Select

      ' Places the text box's right edge at x = 776; with Left = 300 the width becomes 476.
      fMain.txtItem.Width = 776 - fMain.txtItem.Left

      fMain.lActivity.Text = SkillName
      fMain.txtItem.Text = ItemName
      fMain.txtItem.SelectionStart = 0
      fMain.txtItem.SelectionLength = 0

    Catch ex As System.Exception
      ' Closing the connection also closes a reader left open by the failed row.
      If Not IsNothing(C26) Then C26.Close()
      Me.Cursor = Cursors.Default
      MsgBox("Error: " & ex.Message & vbCrLf & ex.StackTrace, , "View Error...")
    End Try

    Me.Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Saves and clears the player's annotation, then blanks the student fields and sets
  ''' fMain.uNameID to 0, so the next OK inserts a new tCustomer row instead of updating one.
  ''' cmbState.SelectedIndex = 0 requires cmbState to hold at least one item.
  ''' </summary>
  Private Sub butNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewUser.Click

    fMain.SaveAnnotation()
    fMain.Player1.clearAnnotation()
    fMain.Player1.setPlayerFile = ""
    fMain.CVideo.BringToFront()

    txtName.Text = "" : txtAddr.Text = "" : txtCity.Text = "" : cmbState.Text = "" : txtZip.Text = ""
    txtPhone.Text = "" : txtEmail.Text = "" : fMain.uNameID = 0
    fMain.uSessionID = 0 : cmbSession.Items.Clear()
    cmbSession.Text = "" : cmbState.SelectedItem = "" : cmbState.Text = "" : cmbState.SelectedIndex = 0
    cmbResults.Items.Clear()
    radRightHanded.Checked = True

    grpStudentInfo.Enabled = True
    grpGolfer.Enabled = True
    fMain.ViewingSavedSession = False
    txtName.Focus()
  End Sub
  ''' <summary>
  ''' Deletes the current student's session named in cmbSession. For each shot row it first removes
  ''' that shot's files from the student folder, then deletes the rows, then reruns CustomerChanged
  ''' to refresh the session list.
  ''' </summary>
  Friend Sub deleteSession()
    Dim C26Del As OleDb.OleDbConnection

    C26Del = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & System.Windows.Forms.Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                                            "User ID=Admin; Jet OLEDB:System Database=" & System.Windows.Forms.Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")


    Dim comm24 As OleDb.OleDbCommand
    Dim ShotRec As System.Data.OleDb.OleDbDataReader
    Dim strsql26, strVideoPath As String
    Dim PreviewFile As String

    comm24 = New OleDb.OleDbCommand("SELECT * FROM tshotdata" & _
      " WHERE SessionName = '" & cmbSession.Text.Replace("'", "''") & "' AND fk_tCustomer = " & fMain.uNameID & " order by Shot_Nbr", C26Del)
    comm24.Connection.Open()
    ShotRec = comm24.ExecuteReader(CommandBehavior.Default)
    While ShotRec.Read

      strVideoPath = fMain.CVideo.VideoPath & "\StudentFiles" & ShotRec("fk_tCustomer")

      ' Files are removed only when the student folder exists. Each Kill is preceded by a Dir
      ' check, because Kill raises an error for a missing file.
      If Len(Dir(strVideoPath, FileAttribute.Directory)) > 0 Then

        ' The preview name is BallFile up to its first dot plus "pv.bmp", e.g. "shot3.bmp" gives
        ' "shot3pv.bmp". A name with no dot gives Mid a length of -1, which throws, and the
        ' exception reaches the caller.
        PreviewFile = Mid(ShotRec("BallFile"), 1, InStr(ShotRec("BallFile"), ".") - 1) & "pv.bmp"

        If Len(Dir(strVideoPath & "\" & ShotRec("videofile"))) > 0 Then
          Kill(strVideoPath & "\" & ShotRec("videofile"))
        End If

        If Len(Dir(strVideoPath & "\" & ShotRec("BallFile"))) > 0 Then
          Kill(strVideoPath & "\" & ShotRec("BallFile"))
        End If

        If Len(Dir(strVideoPath & "\" & PreviewFile)) > 0 Then
          Kill(strVideoPath & "\" & PreviewFile)
        End If
        If Len(Dir(strVideoPath & "\" & ShotRec("AnnotationFlagFile"))) > 0 Then
          Kill(strVideoPath & "\" & ShotRec("AnnotationFlagFile"))
        End If

        If Len(Dir(strVideoPath & "\" & ShotRec("AnnotationVideoFile"))) > 0 Then
          Kill(strVideoPath & "\" & ShotRec("AnnotationVideoFile"))
        End If

      End If
    End While
    ShotRec.Close()
    ' The reader's connection is closed so the same connection object can be reopened for the
    ' delete.
    C26Del.Close()

    ' In Jet SQL a DELETE removes whole rows; the field named after DELETE does not limit it to
    ' that column.
    strsql26 = "Delete SessionName From tshotdata WHERE SessionName = '" & cmbSession.Text.Replace("'", "''") & "' AND fk_tCustomer = " & fMain.uNameID & ";"
    Dim Comm24a As OleDb.OleDbCommand
    Dim rowsAffected As Integer

    Comm24a = New OleDb.OleDbCommand(strsql26, C26Del)
    Comm24a.Connection.Open()
    rowsAffected = Comm24a.ExecuteNonQuery()

    C26Del.Close()

    CustomerChanged()
  End Sub

  ''' <summary>
  ''' Disables the button, then shows the confirmation dialog modally with a reference back to this
  ''' form.
  ''' </summary>
  Private Sub butDelSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelSession.Click
    butDelSession.Enabled = False
    Dim dlg7 As New frmDelSession
    dlg7.SetRef(Me)
    dlg7.ShowDialog(Me)
  End Sub

  ''' <summary>
  ''' Removes the selected student: empties and removes the student folder, then deletes the
  ''' tCustomer row and every tShotData row for fMain.uNameID, then reruns FindCustomers. It does
  ''' nothing when cmbResults shows no text.
  ''' </summary>
  Friend Sub deleteStudent()
    Dim C26Del As OleDb.OleDbConnection
    Dim i As Integer = 0

    If Trim(cmbResults.Text) = "" Then Exit Sub
    C26Del = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & System.Windows.Forms.Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                                            "User ID=Admin; Jet OLEDB:System Database=" & System.Windows.Forms.Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

    Dim comm24 As OleDb.OleDbCommand
    Dim StuRec As System.Data.OleDb.OleDbDataReader
    Dim rowsAffected As Integer
    Dim strsql26, strVideoPath As String

    ' This query only locates the student folder. If the selected session has no rows, the loop
    ' body never runs and the folder is left in place.
    comm24 = New OleDb.OleDbCommand("SELECT * FROM tshotdata" & _
      " WHERE SessionName = '" & cmbSession.Text.Replace("'", "''") & "' AND fk_tCustomer = " & fMain.uNameID & " order by Shot_Nbr", C26Del)
    comm24.Connection.Open()

    StuRec = comm24.ExecuteReader(CommandBehavior.Default)

    While StuRec.Read

      strVideoPath = fMain.CVideo.VideoPath & "\StudentFiles" & StuRec("fk_tCustomer")

      If Len(Dir(strVideoPath & "\*.*")) > 0 Then

        ' The wildcard Kill deletes every file directly in the folder. The loop then checks up to
        ' 11 times, one second apart, for the folder to empty before RmDir; if files remain after
        ' the 11th check, the folder is kept.
        Kill(strVideoPath & "\*.*")
        While i < 11
          i = i + 1
          If Len(Dir(strVideoPath & "\*.*")) > 0 Then
            Thread.Sleep(1000)
          Else
            RmDir(strVideoPath)
            Exit While
          End If

        End While
      End If
      ' The folder is the same for every row, so only the first row is used.
      Exit While
    End While
    StuRec.Close()

    C26Del.Close()

    ' Both deletes run on one open connection: first the customer row, then all of that customer's
    ' shots.
    strsql26 = "Delete ID From tCustomer WHERE ID = " & fMain.uNameID & ";"
    Dim Comm24a As OleDb.OleDbCommand
    Comm24a = New OleDb.OleDbCommand(strsql26, C26Del)
    Comm24a.Connection.Open()
    rowsAffected = Comm24a.ExecuteNonQuery()

    strsql26 = "Delete ID From tShotData WHERE fk_tCustomer = " & fMain.uNameID & ";"
    Comm24a.CommandText = strsql26
    rowsAffected = Comm24a.ExecuteNonQuery()

    C26Del.Close()

    FindCustomers()

  End Sub
  Private Sub butDelStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelStudent.Click
    butDelStudent.Enabled = False
    Dim dlg7 As New frmDelStudent
    dlg7.SetRef(Me)
    dlg7.ShowDialog(Me)

  End Sub

  ''' <summary>
  ''' Fills TreeSkill with one top-level node per lkuSkill row. It fills treeItem with one category
  ''' per run of equal Item values, each holding its Club values as children. Outside Japanese the
  ''' activity tree is sorted alphabetically and the item tree keeps database order.
  ''' </summary>
  Private Sub loadTree()

    TreeSkill.Nodes.Clear()
    If fMain.CurrLanguage <> "Japanese" Then
      'Tree Activity
      TreeSkill.Sorted = True
      treeItem.Sorted = False
    Else
      TreeSkill.Sorted = False
      treeItem.Sorted = False
    End If

    'Get the connection strings to the database
    Dim C2, C22 As OleDb.OleDbConnection
    C2 = New OleDb.OleDbConnection( _
                        "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                        System.Windows.Forms.Application.StartupPath & _
                        "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                        "User ID=Admin; Jet OLEDB:System Database=" & _
                        System.Windows.Forms.Application.StartupPath & _
                        "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

    Dim Comm2, Comm22 As OleDb.OleDbCommand
    Dim Dr2, Dr22 As OleDb.OleDbDataReader
    Dim objNode As System.Windows.Forms.TreeNode
    Dim itemCnt As Integer

    Comm2 = New OleDb.OleDbCommand("SELECT skill FROM lkuSkill", C2)
    Comm2.Connection.Open()
    Dr2 = Comm2.ExecuteReader(CommandBehavior.Default) 'Use the command to get the data stream
    While Dr2.Read
      TreeSkill.Nodes.Add(Dr2("skill"))
    End While
    Dr2.Close()
    C2.Close()

    'Tree Item
    Dim strItem As String = ""

    C22 = New OleDb.OleDbConnection( _
                       "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                       System.Windows.Forms.Application.StartupPath & _
                       "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                       "User ID=Admin; Jet OLEDB:System Database=" & _
                       System.Windows.Forms.Application.StartupPath & _
                       "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

    Comm22 = New OleDb.OleDbCommand

    If fMain.CurrLanguage <> "Japanese" Then
      ' Ordering by id reads rows back in the order SaveTree inserted them, which keeps each
      ' category's rows adjacent. The Japanese query has no ORDER BY.
      Comm22.CommandText = "SELECT id, Item, Club FROM lkuItem order by id"
    Else
      Comm22.CommandText = "SELECT Item, Club FROM lkuItem"
    End If
    Comm22.Connection = C22


    Comm22.Connection.Open()
    Dr22 = Comm22.ExecuteReader(CommandBehavior.Default)

    treeItem.Nodes.Clear()
    itemCnt = -1
    While Dr22.Read
      ' A new category starts whenever Item differs from the previous row. For example, rows
      ' (Woods, Driver), (Woods, 3 Wood), (Irons, 7 Iron) give two categories, while non-adjacent
      ' repeats of one Item produce duplicate categories.
      If strItem <> Dr22("Item") Then
        strItem = Dr22("Item")
        treeItem.Nodes.Add(strItem)
        itemCnt += 1
      End If
      ' A row whose Club cannot be added, such as a category-only row that SaveTree writes without
      ' a Club, is skipped by the empty Catch, so that category stays without children.
      Try
        objNode = treeItem.Nodes.Item(itemCnt)
        objNode.Nodes.Add(Dr22("Club"))

      Catch ex As Exception
      End Try
    End While
    Dr22.Close()
    C22.Close()

  End Sub

  ''' <summary>
  ''' Replaces the contents of lkuSkill and lkuItem with the two trees. It deletes every row,
  ''' inserts each activity, then writes one row per category and child, or a single Item-only row
  ''' for a category without children.
  ''' </summary>
  Private Sub SaveTree()

    Dim Category As String
    Dim itemCnt As Integer
    Dim rootNode As Integer
    Dim childIdx As Integer

    'Save Tree View
    Dim objNodeListCollection As TreeNodeCollection
    Dim objNodeCount As Integer
    Dim objNodeText As String
    Dim rowsAffected As Integer
    Dim strSql As String

    Dim C2 As OleDb.OleDbConnection
    Dim Comm2 As OleDb.OleDbCommand

    C2 = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & System.Windows.Forms.Application.StartupPath & "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                                   "User ID=Admin; Jet OLEDB:System Database=" & System.Windows.Forms.Application.StartupPath & "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

    Comm2 = New OleDb.OleDbCommand("Delete * from lkuSkill", C2)
    Comm2.Connection.Open()
    rowsAffected = Comm2.ExecuteNonQuery()

    'tree view
    Comm2 = New OleDb.OleDbCommand("DELETE * FROM lkuItem", C2)
    rowsAffected = Comm2.ExecuteNonQuery()

    ' GetNodeCount(True) also counts subtree nodes, but this code only ever adds top-level nodes
    ' to TreeSkill, so the count equals Nodes.Count.
    itemCnt = TreeSkill.GetNodeCount(True)
    For rootNode = 0 To itemCnt - 1
      strSql = "INSERT INTO lkuSkill (Skill) values ('" & TreeSkill.Nodes.Item(rootNode).Text.Replace("'", "''") & "')"
      Comm2 = New OleDb.OleDbCommand(strSql, C2)
      rowsAffected = Comm2.ExecuteNonQuery()
    Next

    'save tree view
    itemCnt = treeItem.GetNodeCount(False)
    For rootNode = 0 To itemCnt - 1
      Category = treeItem.Nodes.Item(rootNode).Text

      objNodeListCollection = treeItem.Nodes.Item(rootNode).Nodes
      objNodeCount = objNodeListCollection.Count
      If objNodeCount > 0 Then
        For childIdx = 0 To objNodeCount - 1
          objNodeText = objNodeListCollection.Item(childIdx).Text
          strSql = "INSERT INTO lkuItem (Item, Club) values ('" & Category.Replace("'", "''") & "','" & objNodeText.Replace("'", "''") & "')"
          Comm2 = New OleDb.OleDbCommand(strSql, C2)
          rowsAffected = Comm2.ExecuteNonQuery()
        Next
      Else
        objNodeText = ""
        strSql = "INSERT INTO lkuItem (Item) values ('" & Category.Replace("'", "''") & "')"
        Comm2 = New OleDb.OleDbCommand(strSql, C2)
        rowsAffected = Comm2.ExecuteNonQuery()
      End If

    Next

    C2.Close()
  End Sub

#End Region

  Private Sub TreeSkill_AfterSelect(ByVal sender As System.Object, _
      ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeSkill.AfterSelect
    ' Keeps the selected activity's text in lLesson.Tag.
    lLesson.Tag = TreeSkill.SelectedNode.Text
  End Sub
  Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
    treeItem.Nodes.Add("New Category")
  End Sub
  ''' <summary>
  ''' Removes the selected item-tree node after a Yes answer; removing a category also removes its
  ''' children. The change flag is set even when the answer is No.
  ''' </summary>
  Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
    CboItemChangedFlag = True
    Dim ans As Integer
    Dim objNode As System.Windows.Forms.TreeNode
    objNode = treeItem.SelectedNode
    If IsNothing(objNode) Then Exit Sub

    If IsNothing(objNode.Parent) Then
      ans = MsgBox("Delete Category: " & objNode.Text, MsgBoxStyle.YesNo, "Delete Category")
    Else
      ans = MsgBox("Delete Item: " & objNode.Text, MsgBoxStyle.YesNo, "Delete Item")
    End If

    If ans = MsgBoxResult.Yes Then treeItem.Nodes.Remove(objNode)

  End Sub
  Private Sub treeItem_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treeItem.AfterLabelEdit
    CboItemChangedFlag = True
  End Sub
  Private Sub TreeSkill_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeSkill.AfterLabelEdit
    CboActChangedFlag = True
  End Sub
  ''' <summary>
  ''' Sets the item flag, not CboActChangedFlag, so butSaveItem_Click's SaveTree call, which also
  ''' rewrites lkuSkill, picks up the new activity.
  ''' </summary>
  Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
    TreeSkill.Nodes.Add("New Category")
    CboItemChangedFlag = True
  End Sub
  Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

    Dim ans As Integer = MsgBoxResult.No
    CboItemChangedFlag = True

    Dim objNode As System.Windows.Forms.TreeNode
    objNode = TreeSkill.SelectedNode
    If IsNothing(objNode) Then Exit Sub

    ans = MsgBox("Delete Category: " & objNode.Text, MsgBoxStyle.YesNo, "Delete Category")

    If ans = MsgBoxResult.Yes Then TreeSkill.Nodes.Remove(objNode)
  End Sub

  ''' <summary>
  ''' Adds a child to the selected category, or to the parent of a selected child. With "Driver"
  ''' under "Woods" selected, "New Woods" is added under "Woods".
  ''' </summary>
  Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

    Dim objNode As System.Windows.Forms.TreeNode = treeItem.SelectedNode
    If IsNothing(objNode) Then Exit Sub

    If Not IsNothing(objNode.Parent) Then objNode = objNode.Parent

    objNode.Nodes.Add("New " & objNode.Text)
    objNode.Expand()
    CboItemChangedFlag = True

  End Sub

  ''' <summary>
  ''' Saves the student, then moves to the activity tab. The display reset and the handedness update
  ''' happen before the name check, so they take effect even when the save is refused for a blank
  ''' name. fMain.uNameID of 0 inserts a new row; any other value updates that row.
  ''' </summary>
  Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
    fMain.resetDisplay(True, True)

    Dim C26Save As OleDb.OleDbConnection
    Dim rowsAffected As Integer
    Dim bEdited As Boolean = False
    Dim Hand As String
    Dim strHand As String
    Dim strsql26 As String
    C26Save = New OleDb.OleDbConnection( _
                        "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                        System.Windows.Forms.Application.StartupPath & _
                        "\v.mdb; Persist Security Info=False; Password=YOUR_DB_PASSWORD;" & _
                        "User ID=Admin; Jet OLEDB:System Database=" & _
                        System.Windows.Forms.Application.StartupPath & _
                        "\System.mdw; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

    ' Hand is always stored in English; strHand is only the displayed text and may be Japanese.
    If radRightHanded.Checked = True Then
      Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
        Case "ja-JP" : strHand = My.Resources.JapaneseRes.RightHanded : Hand = "Right-handed"
        Case Else
          strHand = "Right-handed" : Hand = "Right-handed"
      End Select
    Else
      Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
        Case "ja-JP" : strHand = My.Resources.JapaneseRes.LeftHanded : Hand = "Left-handed"
        Case Else
          strHand = "Left-handed" : Hand = "Left-handed"
      End Select
    End If

    setHandIni(Hand)

    If Len(Trim(txtName.Text)) > 0 Then
      fMain.ViewingSavedSession = False

      If fMain.uNameID = 0 Then
        ' Add a new name

        strsql26 = "INSERT INTO tcustomer (Name, Address, City, StateProvince, Zip, Phone, Email, Hand) values ('" & _
                    Trim(txtName.Text.Replace("'", "''")) & "', '" & _
                    Trim(txtAddr.Text.Replace("'", "''")) & "','" & _
                    Trim(txtCity.Text.Replace("'", "''")) & "','" & _
                    Trim(cmbState.Text.Replace("'", "''")) & "','" & _
                    Trim(txtZip.Text.Replace("'", "''")) & "','" & _
                    Trim(txtPhone.Text.Replace("'", "''")) & "','" & _
                    Trim(txtEmail.Text.Replace("'", "''")) & "','" & Hand & "')"

        Dim Comm26Save As OleDb.OleDbCommand
        Dim i As Integer

        Comm26Save = New OleDb.OleDbCommand(strsql26, C26Save)

        Comm26Save.Connection.Open()

        rowsAffected = Comm26Save.ExecuteNonQuery()

        ' @@IDENTITY returns the last AutoNumber generated on this connection, so it must run on
        ' the same connection before it is closed.
        Comm26Save = New OleDb.OleDbCommand("SELECT @@IDENTITY", C26Save)
        i = Comm26Save.ExecuteScalar
        fMain.uNameID = i

        ' Creates the new student's folder using the same "\StudentFiles" & ID naming as
        ' butViewSession_Click.
        If (Dir$(fMain.CVideo.VideoPath & "\StudentFiles" & i, FileAttribute.Directory) = vbNullString) Then
          MkDir(fMain.CVideo.VideoPath & "\StudentFiles" & i)
        End If
        fMain.StudentPath = fMain.CVideo.VideoPath & "\StudentFiles" & i

        C26Save.Close()
      Else

        ' Update existing name
        strsql26 = "UPDATE tCustomer SET Name = '" & Trim(txtName.Text.Replace("'", "''")) & "', Address = '" & _
                    Trim(txtAddr.Text.Replace("'", "''")) & "', City = '" & _
                    Trim(txtCity.Text.Replace("'", "''")) & "', StateProvince = '" & _
                    Trim(cmbState.Text.Replace("'", "''")) & "', Zip = '" & _
                    Trim(txtZip.Text.Replace("'", "''")) & "', Phone = '" & _
                    Trim(txtPhone.Text.Replace("'", "''")) & "', email = '" & _
                    Trim(txtEmail.Text.Replace("'", "''")) & "', hand = '" & _
                    Hand & "'  WHERE (((ID)= " & _
                    fMain.uNameID & "));"

        Dim Comm26Save As OleDb.OleDbCommand

        Comm26Save = New OleDb.OleDbCommand(strsql26, C26Save)

        Comm26Save.Connection.Open()
        rowsAffected = Comm26Save.ExecuteNonQuery()

        C26Save.Close()

        fMain.StudentPath = fMain.CVideo.VideoPath & "\StudentFiles" & fMain.uNameID
      End If

      fMain.uName = txtName.Text
      fMain.uAddr = txtAddr.Text
      fMain.uCity = txtCity.Text
      fMain.uState = cmbState.Text
      fMain.uZip = txtZip.Text
      fMain.uPhone = txtPhone.Text
      fMain.uEmail = txtEmail.Text

      Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
        Case "ja-JP"
          fMain.lCustName.Text = My.Resources.JapaneseRes.lCustName2 & txtName.Text & "  (" & strHand & ")"
          fMain.litem.Text = My.Resources.JapaneseRes.lItem1
        Case Else
          fMain.lCustName.Text = "Student: " & txtName.Text & "  (" & strHand & ")"
          fMain.litem.Text = "Select Item ... "
      End Select

      fMain.txtItem.Width = 185
      ' The session name is taken from the combo as it stands; butSaveItem_Click later replaces it
      ' with a date-based name.
      fMain.CurrSessionName = cmbSession.Text

      fMain.txtItem.Text = "vls"
      fMain.txtItem.SelectionStart = 0 'Mark entire lesson skill
      fMain.txtItem.SelectionLength = 0

      tabMain.SelectTab(1)

    Else
      MsgBox("Enter Customer Name ...", , "Error")
      txtName.Focus()
    End If
  End Sub
  ''' <summary>
  ''' Saves both trees unconditionally, then moves to the item tab.
  ''' </summary>
  Private Sub butOkActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOkActivity.Click
    SaveTree()
    tabMain.SelectTab(2)
  End Sub
  ''' <summary>
  ''' Applies the chosen activity and item to the main form and closes. treeItem_AfterSelect enables
  ''' this button only when a child node (Level &gt; 0) is selected, so treeItem.SelectedNode is
  ''' normally a club here.
  ''' </summary>
  Private Sub butSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSaveItem.Click

    If CboItemChangedFlag = True Then SaveTree()

    ' The display is reset and handedness reapplied only when the chosen activity differs from the
    ' one fMain already shows.
    If Not IsNothing(TreeSkill.SelectedNode) AndAlso fMain.lActivity.Text <> TreeSkill.SelectedNode.Text Then
      fMain.resetDisplay(True, False)
      Dim Hand As String
      If radRightHanded.Checked = True Then
        Hand = "Right-handed"
      Else
        Hand = "Left-handed"
      End If
      setHandIni(Hand)
    End If

    If IsNothing(TreeSkill.SelectedNode) Then
      fMain.lActivity.Text = "Practice"
    Else
      fMain.lActivity.Text = TreeSkill.SelectedNode.Text
    End If

    fMain.lClubTag = IIf(IsNothing(treeItem.SelectedNode), "", treeItem.SelectedNode.Text)

    Select Case System.Globalization.CultureInfo.CurrentUICulture.Name
      Case "ja-JP" : fMain.SkillEng = "Activity:" : fMain.litem.Text = My.Resources.JapaneseRes.lItem2 : fMain.lSkill.Text = My.Resources.JapaneseRes.lSkill2
      Case Else
        fMain.litem.Text = "Item:" : fMain.SkillEng = "Activity:" : fMain.lSkill.Text = "Activity:"
    End Select

    fMain.txtItem.Width = 285

    fMain.txtItem.Text = IIf(IsNothing(treeItem.SelectedNode), "", treeItem.SelectedNode.Text)
    ' Builds names such as "03/14/2021 Practice" where the date separator is a slash. The date
    ' part has no space, so butViewSession_Click's "text after the first space" gives back the
    ' full activity, even when the activity itself contains spaces.
    fMain.CurrSessionName = Format(Now(), "MM/dd/yyyy") & " " & Trim(fMain.lActivity.Text)

    fMain.txtItem.SelectionStart = 0 'Mark entire lesson skill
    fMain.txtItem.SelectionLength = 0

    ' FullPath includes the category text and is lower-cased first, so "Irons\7 Iron" or
    ' "Wedges\Sand Wedge" switches both impact views away from the driver image.
    If (InStr(LCase(treeItem.SelectedNode.FullPath), "wedge") > 0 Or InStr(LCase(treeItem.SelectedNode.FullPath), "iron") > 0) Then
      fMain.vImpact1.UseDriverImage = False
      fMain.SAImpact1.UseDriverImage = False
    Else
      fMain.vImpact1.UseDriverImage = True
      fMain.SAImpact1.UseDriverImage = True
    End If

    Me.Close()

  End Sub
  Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
    Me.Close()
  End Sub

  Private Sub butCancelItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancelItem.Click
    Me.Close()
  End Sub

  Private Sub butCloseActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCloseActivity.Click
    ' Unlike butCancelItem_Click, closing from the activity tab always saves both trees first.
    SaveTree()
    Me.Close()
  End Sub
  ''' <summary>
  ''' Puts focus on the main control of each tab: 0 the name box, 1 the activity tree, 2 the item
  ''' tree.
  ''' </summary>
  Private Sub tabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
    Select Case tabMain.SelectedIndex
      Case 0 : txtName.Focus()
      Case 1 : TreeSkill.Focus()
      Case 2 : treeItem.Focus()
    End Select

  End Sub
  Private Sub treeItem_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeItem.AfterSelect
    ' Only children (clubs) can be saved as the item; selecting a category disables the button.
    If treeItem.SelectedNode.Level > 0 Then
      butSaveItem.Enabled = True
    Else
      butSaveItem.Enabled = False
    End If
  End Sub
End Class
