Imports Xunit

''' <summary>
''' The database as the programs use it: frmUser's student statements through the OleDb stand-in,
''' and dbUpgrade (J31, J32) run in the program's folder on database files made from the schema.
''' </summary>
Public Class DatabaseTests
    ''' <summary>
    ''' Each call returns a new connection that is not yet open, so every caller opens and closes
    ''' its own.
    ''' </summary>
    Private Shared Function Connect(ByVal file As String) As OleDb.OleDbConnection
        Return New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & file & "; Persist Security Info=False; Password=YOUR_DB_PASSWORD;User ID=Admin; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
    End Function

    ''' <summary>
    ''' OleDb binds parameters by position, so the values fill the "?" markers in the order given;
    ''' the name "?" on each carries no meaning.
    ''' </summary>
    Private Shared Sub Execute(ByVal file As String, ByVal sql As String, ByVal ParamArray values() As Object)
        Dim command As New OleDb.OleDbCommand(sql, Connect(file))
        For Each value As Object In values
            command.Parameters.AddWithValue("?", value)
        Next
        command.Connection.Open()
        command.ExecuteNonQuery()
        command.Connection.Close()
    End Sub

    <Fact>
    Public Sub AStudentSavedGetsItsIdentityAndIsFoundByPartOfTheName()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "DatabaseTests")
        IO.Directory.CreateDirectory(folder)
        ' The copy overwrites v.mdb, so every run starts from the schema's empty tables and not
        ' from an earlier run's rows.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "vtemp.mdb"), folder & "/v.mdb", True)
        ' frmUser.butOk_Click: the insert, then @@IDENTITY on the same open connection.
        Dim save As OleDb.OleDbConnection = Connect(folder & "\v.mdb")
        ' The apostrophe in the name is doubled so that it stays inside the SQL string literal
        ' instead of ending it.
        Dim command As New OleDb.OleDbCommand("INSERT INTO tcustomer (Name, Address, City, StateProvince, Zip, Phone, Email, Hand) values ('" & "Ann O'Lee".Replace("'", "''") & "', '1 Main St', 'Ojai', 'CA', '93023', '555-0100', 'ann@example.com', 'Left-handed')", save)
        command.Connection.Open()
        command.ExecuteNonQuery()
        ' @@IDENTITY belongs to a connection in Jet, so it is read on the same connection that is
        ' still open from the insert; a new connection would not return this row's ID.
        command = New OleDb.OleDbCommand("SELECT @@IDENTITY", save)
        Dim id As Integer = command.ExecuteScalar()
        save.Close()
        ' frmUser.FindCustomers.
        command = New OleDb.OleDbCommand("SELECT * FROM tCustomer where Name Like ? ", Connect(folder & "\v.mdb"))
        ' The value is bound, so its quote needs no doubling; with "%" on each side, LIKE finds
        ' the name by a part of it, and the lower-case "o'lee" still matches the saved name.
        command.Parameters.AddWithValue("@Name", "%" & "o'lee" & "%")
        command.Connection.Open()
        Dim dr As OleDb.OleDbDataReader = command.ExecuteReader(CommandBehavior.Default)
        Assert.True(dr.Read())
        Assert.Equal("Ann O'Lee", dr("Name"))
        Assert.Equal(id, dr("ID"))
        Assert.Equal("Left-handed", dr("hand"))
        ' A second Read returning False shows that exactly one row matched.
        Assert.False(dr.Read())
        command.Connection.Close()
    End Sub

    <Fact>
    Public Sub UpgradeAutoMovesTheBackupIntoTheNewDatabase()
        If RunElsewhere() Then Return
        ' As the installer leaves it: the old database saved as v_BakAuto.mdb beside a fresh
        ' vtemp.mdb (with the demo student's shots) and the lists of clubs to add and remove.
        FileCopy(Folder & "/vtemp.mdb", Folder & "/v_BakAuto.mdb")
        Dim bak As String = Folder & "/v_BakAuto.mdb"
        ' The ID is given explicitly so that the shots below can point to this customer through
        ' fk_tCustomer.
        Execute(bak, "INSERT INTO tCustomer (ID, Name, Address, City, StateProvince, Zip, Phone, Email, Hand) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", 7, "Ann Lee", "1 Main St", "Ojai", "CA", "93023", "555-0100", "ann@example.com", "Right-handed")
        Execute(bak, "INSERT INTO tShotData (fk_tCustomer, SessionName, Driver, Shot_Nbr, Ball_Speed, Total_OffLine, Date_Created) VALUES (?, ?, ?, ?, ?, ?, ?)", 7, "01/02/2020 Full Swing", "Driver", 1, "150.2", "3", DBNull.Value)
        ' No shot of customer 62 from the backup is expected in v.mdb; only the new database's
        ' "new demo" shot is.
        Execute(bak, "INSERT INTO tShotData (fk_tCustomer, SessionName, Driver, Shot_Nbr, Ball_Speed, Total_OffLine) VALUES (?, ?, ?, ?, ?, ?)", 62, "old demo", "Driver", 1, "140", "1")
        Execute(bak, "INSERT INTO Company (CompanyName, Address, City, State, Zip, Phone, Email, Contact, Fax, PracticePath, LogoPath) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", "Golf Co", "", "", "", "", "", "", "", "", "", "")
        Execute(bak, "DELETE FROM lkuSkill")
        Execute(bak, "INSERT INTO lkuSkill (Skill) VALUES (?)", "Old Activity")
        Execute(bak, "DELETE FROM lkuItem")
        For Each pair As String In New String() {"Woods|Driver", "Woods|3 Wood", "Irons|7 Iron", "Irons|5 Iron"}
            ' Split returns a String array, which is passed whole as the ParamArray, so its two
            ' parts bind to Item and Club.
            Execute(bak, "INSERT INTO lkuItem (Item, Club) VALUES (?, ?)", pair.Split("|"c))
        Next
        Execute(bak, "INSERT INTO lkuItem (Item) VALUES (?)", "Putters")
        Execute(Folder & "/vtemp.mdb", "INSERT INTO tShotData (fk_tCustomer, SessionName, Driver, Shot_Nbr, Ball_Speed, Date_Created) VALUES (?, ?, ?, ?, ?, ?)", 62, "new demo", "Driver", 1, "160", DBNull.Value)
        ' vAdd.mdb lists the clubs to add and vRemove.mdb the clubs to remove. In the expected
        ' result, 5 Iron and Putters are gone, while 5 Wood and 4 Hybrid are added.
        Execute(Folder & "/vAdd.mdb", "INSERT INTO lkuItem (Item, Club) VALUES (?, ?)", "Woods", "5 Wood")
        Execute(Folder & "/vAdd.mdb", "INSERT INTO lkuItem (Item, Club) VALUES (?, ?)", "Hybrids", "4 Hybrid")
        Execute(Folder & "/vRemove.mdb", "INSERT INTO lkuItem (Item, Club) VALUES (?, ?)", "Irons", "5 Iron")
        Execute(Folder & "/vRemove.mdb", "INSERT INTO lkuItem (Item) VALUES (?)", "Putters")

        Dim upgrade As Process = Process.Start(New ProcessStartInfo("mono", "dbUpgrade.exe AUTO") With {.WorkingDirectory = Folder, .UseShellExecute = False})
        ' The wait is at most 120000 ms (two minutes); a process still running then is killed, and
        ' the assert below fails.
        If Not upgrade.WaitForExit(120000) Then upgrade.Kill()
        Assert.True(upgrade.HasExited AndAlso upgrade.ExitCode = 0, "dbUpgrade did not finish by itself")

        Dim v As String = Folder & "/v.mdb"
        Assert.Equal({"7|Ann Lee|Right-handed"}, Rows(v, "SELECT ID, Name, Hand FROM tCustomer"))
        Assert.Equal({"7|01/02/2020 Full Swing|150.2", "62|new demo|160"}, Rows(v, "SELECT fk_tCustomer, SessionName, Ball_Speed FROM tShotData ORDER BY ID"))
        ' A shot with no date, the backup's or a demo shot, is copied with no date.
        Assert.Equal({"7", "62"}, Rows(v, "SELECT fk_tCustomer FROM tShotData WHERE Date_Created Is Null ORDER BY ID"))
        Assert.Equal({"Golf Co"}, Rows(v, "SELECT CompanyName FROM Company"))
        Assert.Equal({"Old Activity"}, Rows(v, "SELECT Skill FROM lkuSkill"))
        ' Rows are ordered by ID. Woods get ItemSeqNbr 1000 and Irons 2000, while Hybrids, which
        ' had no row in the backup, get 1000000.
        Assert.Equal({"Woods|3 Wood|1000", "Woods|5 Wood|1000", "Woods|Driver|1000", "Irons|7 Iron|2000", "Hybrids|4 Hybrid|1000000"}, Rows(v, "SELECT Item, Club, ItemSeqNbr FROM lkuItem ORDER BY ID"))
        Assert.False(IO.File.Exists(bak))
        ' Exactly one backup is expected, named with a stamp of the form 2-2-4 digits, then six
        ' digits, and the match relies on a "/" before the file name.
        Assert.Single(IO.Directory.GetFiles(Folder, "v_bak*.mdb"), Function(f As String) Text.RegularExpressions.Regex.IsMatch(f, "/v_bak\d\d-\d\d-\d{4}-\d{6}\.mdb$"))
    End Sub

    <Fact>
    Public Sub WithoutAutoTheBackupsAreListedAndOkCloses()
        If RunElsewhere() Then Return
        ' These two names follow the stamp pattern that the form lists.
        FileCopy(Folder & "/vtemp.mdb", Folder & "/v_bak01-02-2020-030405.mdb")
        FileCopy(Folder & "/vtemp.mdb", Folder & "/v_bak11-12-2021-101112.mdb")
        Dim form As New dbUpgrade.Form1()
        form.Show()
        ' Find searches all child controls, and the first match is taken.
        Dim list As ListBox = form.Controls.Find("lfiles", True)(0)
        Dim ok As Button = form.Controls.Find("butOk", True)(0)
        ' The names are sorted first, so the assert does not depend on the order of the list.
        Assert.Equal({"v_bak01-02-2020-030405.mdb", "v_bak11-12-2021-101112.mdb"}, list.Items.Cast(Of String).OrderBy(Function(s As String) s).ToArray())
        Assert.False(ok.Enabled)
        list.SelectedIndex = 0
        ' PerformClick does nothing on a disabled button, so this click also shows that selecting
        ' a file enabled OK.
        ok.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
