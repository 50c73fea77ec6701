Imports System.Reflection
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports Xunit

''' <summary>
''' The student dialog frmUser (students, activities, clubs, saved sessions) and the company dialog,
''' opened from the main window as the user opens them (J2-J5, J20).
''' </summary>
Public Class StudentTests
    ''' <summary>The main window, as the start makes it.</summary>
    Private Shared Function Main() As Form
        Dim f As New Global.VectorPro.Form1()
        f.Show()
        Return f
    End Function

    ''' <summary>Runs action on the next dialog that WinForms itself shows (a message box, a file dialog), on its thread.</summary>
    Private Shared Sub WhenBoxShown(ByVal action As Action(Of Form))
        ' The click that shows a message box or file dialog does not return until that dialog
        ' closes, so a background thread watches for it instead. It polls up to 400 times at 50
        ' ms, about 20 seconds, and gives up silently if nothing appears.
        Dim waiter As New Thread(Sub()
                                     For i As Integer = 1 To 400
                                         For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                             ' A visible form whose type comes from the WinForms
                                             ' assembly itself is taken as the dialog, so the
                                             ' program's own forms are skipped. BeginInvoke runs
                                             ' action on the dialog's UI thread, and Return stops
                                             ' the polling after the first match, so each call
                                             ' handles one dialog.
                                             If d.Visible AndAlso d.GetType().Assembly Is GetType(Form).Assembly Then d.BeginInvoke(action, d) : Return
                                         Next
                                         Thread.Sleep(50)
                                     Next
                                 End Sub)
        ' As a background thread, a watcher that never finds a dialog cannot keep the test process
        ' alive.
        waiter.IsBackground = True
        waiter.Start()
    End Sub

    ''' <summary>The private field name of o, declared in its class or a base class.</summary>
    Private Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        ' GetField with NonPublic and Instance does not return private fields declared in a base
        ' type, so the loop walks up BaseType until a type declares the name. A name that no type
        ' declares runs t to Nothing and throws.
        Dim t As Type = o.GetType()
        Do While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>A student with shots in two sessions, saved by the code that saves a measured shot (ft/s, feet), and their files.</summary>
    Private Shared Sub Pat(ByVal f As Form)
        ' insertShotData below is passed 1 as the student and the folder is StudentFiles1, so this
        ' row must be the first student in the table.
        Query("INSERT INTO tCustomer (Name, Address, City, StateProvince, Zip, Phone, Email, Hand) VALUES ('Pat Lee', '', '', '', '', '', '', 'Right-handed')")
        Find(f, "txtItem").Text = "7 Iron"
        ' insertShotData is private on the form, so it is reached by reflection; the rows and file
        ' names then come from the program's own save code rather than hand-written SQL.
        Dim save As MethodInfo = f.GetType().GetMethod("insertShotData", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Parameter 20 is an enum, and its value 1 is built from the parameter's own type, so the
        ' test needs no reference to that enum.
        Dim kind As Object = [Enum].ToObject(save.GetParameters()(20).ParameterType, 1)
        ' session, shot, ball speed, carry, offline, total
        For Each line As String In {"01/02/2025 Full Swing|1|176|450|12|480", "01/02/2025 Full Swing|2|180|465|-24|495", "01/09/2025 Putting|1|20|30|0|33"}
            Dim s() As String = line.Split("|"c)
            ' Only the session, shot number, ball speed, carry, offline (passed twice) and total
            ' vary per shot; every other argument is the same for all three.
            save.Invoke(f, New Object() {1, s(0), "7 Iron", s(1), "None", "120", s(2), "18", "6300", "6300", "-400", s(3), "1.5", s(4), "5.5", "80", "feet", "85", "", "", kind, "-3", "1", "0.5", s(5), s(4), "", "", "20", "30", "45", False})
        Next
        ' Empty files carrying each row's stored names give the delete test something to remove.
        IO.Directory.CreateDirectory(Folder & "/StudentFiles/StudentFiles1")
        ' Splitting on both separators flattens 3 rows of 5 columns into 15 names; the fifth
        ' column is the ball image name with pv inserted before .bmp.
        For Each name As String In Query("SELECT VideoFile, BallFile, AnnotationVideoFile, AnnotationFlagFile, replace(BallFile, '.bmp', 'pv.bmp') FROM tShotData").Split(";"c, "|"c)
            IO.File.WriteAllText(Folder & "/StudentFiles/StudentFiles1/" & name, "")
        Next
    End Sub

    ''' <summary>Opens the student dialog from the main window and finds the students whose name holds text.</summary>
    Private Shared Function FindStudent(ByVal f As Form, ByVal text As String) As Form
        Click(Find(f, "lGetUser"))
        ' The click opens frmUser rather than returning it, so the dialog is looked up by name.
        Dim u As Form = WaitForForm("frmUser")
        Find(u, "txtSearch").Text = text
        Click(Find(u, "butFind"))
        Return u
    End Function

    <Fact>
    Public Sub TheStudentDialogAddsFindsAndEditsStudents()
        ' When RunElsewhere returns True, the body is skipped in this call.
        If RunElsewhere() Then Return
        Dim f As Form = Main()
        ' The search text carries the same apostrophe as the name saved below, and nothing matches
        ' in the empty table.
        Dim u As Form = FindStudent(f, "o'n")
        Assert.Equal("No Match ...", Find(u, "cmbResults").Text)
        ' With no name, OK saves nothing and says so.
        Dim said As Object = Nothing
        ' Registered before the click, because OK does not return while its box is open;
        ' msgbox_text is a private field of the box's form and is read before the form closes.
        WhenBoxShown(Sub(b)
                         said = Member(b, "msgbox_text")
                         b.Close()
                     End Sub)
        Click(Find(u, "butOk"))
        Assert.Equal("Enter Customer Name ...", said)
        Find(u, "txtName").Text = "Ann O'Neil"
        Find(u, "txtCity").Text = "Ojai"
        CType(Find(u, "radleftHanded"), RadioButton).Checked = True
        Click(Find(u, "butOk"))
        ' Query joins columns with | and rows with ;, so this is one row: the first student gets
        ' ID 1, and the left-handed radio saves the text Left-handed.
        Assert.Equal("1|Ann O'Neil|Ojai|Left-handed", Query("SELECT ID, Name, City, Hand FROM tCustomer"))
        ' Saving a new student also creates a files folder numbered by the new ID.
        Assert.True(IO.Directory.Exists(Folder & "/StudentFiles/StudentFiles1"))
        Assert.Equal("Student: Ann O'Neil  (Left-handed)", Find(f, "lCustName").Text)
        ' After saving, the dialog stays open on the next tab instead of closing.
        Assert.Equal(1, CType(Find(u, "tabMain"), TabControl).SelectedIndex)

        ' Found by part of the name; OK then saves over the same row.
        Find(u, "txtSearch").Text = "NEIL"
        ' NEIL in capitals still finds Ann O'Neil, and choosing that result loads her city into
        ' the form.
        Click(Find(u, "butFind"))
        Assert.Equal("Ann O'Neil|Ojai", Find(u, "cmbResults").Text & "|" & Find(u, "txtCity").Text)
        Find(u, "txtCity").Text = "Ventura"
        Click(Find(u, "butOk"))
        ' There is still one row with ID 1, so the found student was updated, not added again.
        Assert.Equal("1|Ann O'Neil|Ventura|Left-handed", Query("SELECT ID, Name, City, Hand FROM tCustomer"))

        ' New Student clears the form, and OK adds another student.
        Click(Find(u, "butNewUser"))
        ' All three fields are joined into one string, so a single assertion checks that each is
        ' empty.
        Assert.Equal("", Find(u, "txtName").Text & Find(u, "txtCity").Text & Find(u, "cmbResults").Text)
        Find(u, "txtName").Text = "Bo Kim"
        Click(Find(u, "butOk"))
        ' Bo Kim gets ID 2. With no radio chosen, the hand saved and shown is Right-handed.
        Assert.Equal("1|Ann O'Neil;2|Bo Kim", Query("SELECT ID, Name FROM tCustomer ORDER BY ID"))
        Assert.True(IO.Directory.Exists(Folder & "/StudentFiles/StudentFiles2"))
        Assert.Equal("Student: Bo Kim  (Right-handed)", Find(f, "lCustName").Text)
    End Sub

    <Fact>
    Public Sub TheActivityAndClubTabsSaveTheirTreesAndSetTheSessionAndImpactImage()
        If RunElsewhere() Then Return
        Dim f As Form = Main()
        ' PicPenSession opens the same frmUser, this time on tab index 1.
        Click(Find(f, "PicPenSession"))
        Dim u As Form = WaitForForm("frmUser")
        Assert.Equal(1, CType(Find(u, "tabMain"), TabControl).SelectedIndex)
        Dim skills As TreeView = Find(u, "TreeSkill")
        Dim clubs As TreeView = Find(u, "treeItem")
        ' With no activity or club selected yet, Delete Category, New Item and Delete change nothing.
        For Each m As MenuItem In {skills.ContextMenu.MenuItems(1), clubs.ContextMenu.MenuItems(1), clubs.ContextMenu.MenuItems(2)}
            ' The table contents asserted after each save show whether these clicks added
            ' anything.
            m.PerformClick()
        Next
        ' The first activity, Chipping, stays selected and becomes the session's activity once the
        ' club is saved.
        skills.SelectedNode = skills.Nodes(0)
        skills.ContextMenu.MenuItems(0).PerformClick() ' New Category
        Click(Find(u, "butOkActivity"))
        Assert.Equal("Chipping;Full Swing;New Category;Putting", Query("SELECT Skill FROM lkuSkill ORDER BY ID"))
        ' Saving the activity tab moves the dialog on to the club tab, index 2.
        Assert.Equal(2, CType(Find(u, "tabMain"), TabControl).SelectedIndex)

        clubs.SelectedNode = clubs.Nodes(1).Nodes(1) ' Irons\7 Iron
        clubs.ContextMenu.MenuItems(1).PerformClick() ' New Item
        ' New Item under Irons adds New Irons as the fourth child, index 3. It is selected so that
        ' Save takes it as the current club.
        clubs.SelectedNode = clubs.Nodes(1).Nodes(3)
        Click(Find(u, "butSaveItem"))
        Assert.Equal("Woods|Driver;Woods|3 Wood;Irons|5 Iron;Irons|7 Iron;Irons|9 Iron;Irons|New Irons;Wedges|Pitching Wedge;Wedges|Sand Wedge", Query("SELECT Item, Club FROM lkuItem ORDER BY ID"))
        ' Saving the club hides the dialog and hands the chosen activity and club to the main
        ' window.
        Assert.False(u.Visible)
        Assert.Equal("Chipping", Find(f, "lActivity").Text)
        Assert.Equal("New Irons", Find(f, "txtItem").Text)
        ' The session name is today's date as MM/dd/yyyy, a space and the activity, shaped like
        ' Pat's 01/02/2025 Full Swing.
        Assert.Equal(Format(Now, "MM/dd/yyyy") & " Chipping", CType(f, Global.VectorPro.Form1).CurrSessionName)
        Assert.False(CType(Find(f, "vImpact1"), cImpact.Impact).UseDriverImage)

        ' The club tab opens on the current activity and club; a wood shows the driver image.
        Click(Find(f, "lShowSkill2"))
        ' lShowSkill2 reopens the dialog straight on the club tab, with the earlier choices
        ' selected.
        u = WaitForForm("frmUser")
        Assert.Equal(2, CType(Find(u, "tabMain"), TabControl).SelectedIndex)
        skills = Find(u, "TreeSkill")
        clubs = Find(u, "treeItem")
        Assert.Equal("Chipping", skills.SelectedNode.Text)
        Assert.Equal("Irons\New Irons", clubs.SelectedNode.FullPath)
        ' Nodes(0).Nodes(0) is Woods\Driver in the saved list.
        clubs.SelectedNode = clubs.Nodes(0).Nodes(0)
        Click(Find(u, "butSaveItem"))
        Assert.Equal("Driver", Find(f, "txtItem").Text)
        Assert.True(CType(Find(f, "SAImpact1"), cImpact.Impact).UseDriverImage)
    End Sub

    <Fact>
    Public Sub ViewingASavedSessionShowsItsShotsAveragesAndFirstShot()
        If RunElsewhere() Then Return
        Dim f As Form = Main()
        Pat(f)
        ' Only the first shot's ball image is a real 8×6 bitmap, so the picture box's size shows
        ' which shot is displayed.
        Call New Bitmap(8, 6).Save(Folder & "/StudentFiles/StudentFiles1/" & Query("SELECT BallFile FROM tShotData WHERE ID = 1"))
        Dim u As Form = FindStudent(f, "pat")
        Dim sessions As ComboBox = Find(u, "cmbSession")
        ' Sessions are listed newest first, so index 1 is the Full Swing session with two shots.
        Assert.Equal("01/09/2025 Putting|01/02/2025 Full Swing", String.Join("|", sessions.Items.Cast(Of String)))
        sessions.SelectedIndex = 1
        Click(Find(u, "butViewSession"))
        Assert.False(u.Visible)
        Assert.Equal(New Size(8, 6), CType(Find(f, "picBall"), PictureBox).Image.Size)
        Dim grid As C1FlexGrid = Find(f, "grdShot")
        Dim rows As New List(Of String)
        ' Row 0 is the header; each shot row is read by column name.
        For r As Integer = 1 To grid.Rows.Count - 1
            rows.Add(String.Join(" ", {"Item", "Shot", "BallSpeed", "Carry", "Offline", "Total"}.Select(Function(c) grid.GetData(r, c))))
        Next
        ' The session's average row (carry and offline with their deviation), then its shots in mph and yards.
        Assert.Equal("7 Iron  121.363636363636 152.5 (3.5) -2.0 (8.5) 162.5;7 Iron 1 120 150 4 160;7 Iron 2 122.727272727273 155 -8 165", String.Join(";", rows))
        Assert.Equal("Student: Pat Lee  (Right-handed)", Find(f, "lCustName").Text)
        Assert.Equal("Full Swing", Find(f, "lActivity").Text)
        Assert.Equal("7 Iron", Find(f, "txtItem").Text)
        ' The first of the session's two shots is the one displayed.
        Assert.Equal("1 2", Find(f, "lShotCnt").Text & " " & Find(f, "lShotMaxCnt").Text)
        Assert.Equal("120.0 150.0 4.0 160.0", String.Join(" ", {"lBallSpeed", "lCarryDistance", "lCarryOffline", "lTotalDistance"}.Select(Function(n) Find(f, n).Text)))
        Assert.Equal("152.5 2 162.5", String.Join(" ", {"lCarryDistanceAvg", "lCarryOfflineAvg", "lTotalDistanceAvg"}.Select(Function(n) Find(f, n).Text)))
    End Sub

    <Fact>
    Public Sub DeletingASessionThenTheStudentRemovesTheirRowsAndFiles()
        If RunElsewhere() Then Return
        Dim f As Form = Main()
        Pat(f)
        Dim u As Form = FindStudent(f, "pat")
        Dim files As String = Folder & "/StudentFiles/StudentFiles1"
        ' 15 files: five names per shot for three shots.
        Assert.Equal(15, IO.Directory.GetFiles(files).Length)
        ' The confirmation is answered by a handler set up before the click that shows it.
        WhenShown("frmDelSession", Sub(d) Click(Find(d, "butYes")))
        ' With the default selection, the Putting session is deleted; its single shot's 5 files
        ' go, leaving 10.
        Click(Find(u, "butDelSession"))
        Assert.Equal("01/02/2025 Full Swing|01/02/2025 Full Swing", Query("SELECT SessionName FROM tShotData").Replace(";", "|"))
        Assert.Equal("01/02/2025 Full Swing", String.Join("|", CType(Find(u, "cmbSession"), ComboBox).Items.Cast(Of String)))
        Assert.Equal(10, IO.Directory.GetFiles(files).Length)
        ' The delete button stays enabled while a session remains.
        Assert.True(Find(u, "butDelSession").Enabled)

        WhenShown("frmDelStudent", Sub(d) Click(Find(d, "butYes")))
        Click(Find(u, "butDelStudent"))
        ' An empty result means no customer row and no shot row is left.
        Assert.Equal("", Query("SELECT ID FROM tCustomer UNION ALL SELECT ID FROM tShotData"))
        Assert.False(IO.Directory.Exists(files))
        Assert.Equal("No Match ...", Find(u, "cmbResults").Text)
    End Sub

    <Fact>
    Public Sub TheCompanyDialogSavesTheCompanyAndCopiesItsLogo()
        If RunElsewhere() Then Return
        Dim f As Form = Main()
        ' The logo is a real 8×8 bitmap outside the images folder, so the copy made on save can be
        ' told apart from it.
        Dim logo As String = Folder & "/StudentFiles/studio.bmp"
        IO.Directory.CreateDirectory(Folder & "/StudentFiles")
        Call New Bitmap(8, 8).Save(logo)
        ' The menu item is a non-public property of the form, read by reflection so it can be
        ' clicked as a user does.
        Dim menu As ToolStripMenuItem = f.GetType().GetProperty("UpdateCompanyInformationToolStripMenuItem", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        WhenShown("frmCompany", Sub(c)
                                    Find(c, "txtName").Text = "Fairway Studio"
                                    ' A second wait is queued for the open-file dialog that Search
                                    ' shows. The private owner field leads to the dialog object,
                                    ' whose name box and open button are driven directly.
                                    WhenBoxShown(Sub(d)
                                                     Dim dialog As Object = Member(d, "owner")
                                                     CType(Member(dialog, "fileNameComboBox"), ComboBox).Text = logo
                                                     CType(Member(dialog, "openSaveButton"), Button).PerformClick()
                                                 End Sub)
                                    Click(Find(c, "butSearch"))
                                    ' OK saves the company row and copies the chosen logo into the
                                    ' images folder.
                                    Click(Find(c, "butOk"))
                                End Sub)
        menu.PerformClick()
        ' The stored LogoPath is the copy under the startup folder, not the original file.
        Dim copy As String = Application.StartupPath & "\images\studio.bmp"
        Assert.Equal("Fairway Studio|" & copy, Query("SELECT CompanyName, LogoPath FROM Company"))
        Assert.True(IO.File.Exists(Folder & "/images/studio.bmp"))

        ' Opened again, it shows the saved company, and OK saves over it.
        Dim shown As String = Nothing
        WhenShown("frmCompany", Sub(c)
                                    ' The fields are read before anything changes, showing that
                                    ' the saved row was loaded into the dialog.
                                    shown = Find(c, "txtName").Text & "|" & Find(c, "txtLogoPath").Text
                                    Find(c, "txtCity").Text = "Ojai"
                                    Click(Find(c, "butOk"))
                                End Sub)
        menu.PerformClick()
        Assert.Equal("Fairway Studio|" & copy, shown)
        ' Still a single Company row: the name and logo are kept and the city is added.
        Assert.Equal("Fairway Studio|Ojai|" & copy, Query("SELECT CompanyName, City, LogoPath FROM Company"))
    End Sub
End Class
